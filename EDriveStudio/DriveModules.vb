' Decodes fixed-layout byte frames from two kinds of modules into read-only value objects, and
' holds motor log records whose control and error bytes are split into named flags. Each module
' container (VirtualCage or SensorModule) owns one module-values object, one sensor-values object
' and one status-bits object, all created in its constructor. Callers fill each part by passing
' the same received byte array and a 1-based start position to that part's Extract method. The
' Extract methods only overwrite fields, so a part keeps its last decoded values until it is
' decoded again. MotorData works the other way: its properties are set one at a time, and setting
' Steuerbyte or Errorbyte also refreshes the matching bit-decoder object it owns.
Option Explicit On
Option Strict Off

''' <summary>
''' Holds one 16-bit status word and its sixteen bits as separate flags, all replaced together by
''' ExtractStatusBits; before the first call every flag is False and the word is 0.
''' </summary>
<Serializable()> _
Public Class VC_Statusbits
  ''' <summary>
  ''' Raw word as last decoded; bit n of this value always equals the flag whose name begins with
  ''' Bit_n.
  ''' </summary>
  Private iStatusword As UInt16
  Private iBit_00_Lifebit As Boolean
  Private iBit_01_SensorcheckOK As Boolean
  Private iBit_02_LimitGyroNick As Boolean
  Private iBit_03_LimitGyroRoll As Boolean
  Private iBit_04_LimitGyroGier As Boolean
  Private iBit_05_LimitScheinlot As Boolean
  Private iBit_06_LimitNickwinkel As Boolean
  Private iBit_07_LimitRollwinkel As Boolean
  Private iBit_08_ComFaultSM1 As Boolean
  Private iBit_09_ComFaultSM2 As Boolean
  Private iBit_10_DiffNickwinkelSM1 As Boolean
  Private iBit_11_DiffNickwinkelSM2 As Boolean
  Private iBit_12_Schirmkruemmung As Boolean
  Private iBit_13_Schirm_unterlaufen As Boolean
  Private iBit_14_Spare As Boolean
  Private iBit_15_Spare As Boolean

  Public ReadOnly Property Statusword() As UInt16
    Get
      Return iStatusword
    End Get
  End Property

  Public ReadOnly Property Bit_00_Lifebit() As Boolean
    Get
      Return iBit_00_Lifebit
    End Get
  End Property
  Public ReadOnly Property Bit_01_SensorcheckOK() As Boolean
    Get
      Return iBit_01_SensorcheckOK
    End Get
  End Property
  Public ReadOnly Property Bit_02_LimitGyroNick() As Boolean
    Get
      Return iBit_02_LimitGyroNick
    End Get
  End Property
  Public ReadOnly Property Bit_03_LimitGyroRoll() As Boolean
    Get
      Return iBit_03_LimitGyroRoll
    End Get
  End Property
  Public ReadOnly Property Bit_04_LimitGyroGier() As Boolean
    Get
      Return iBit_04_LimitGyroGier
    End Get
  End Property
  Public ReadOnly Property Bit_05_LimitScheinlot() As Boolean
    Get
      Return iBit_05_LimitScheinlot
    End Get
  End Property
  Public ReadOnly Property Bit_06_LimitNickwinkel() As Boolean
    Get
      Return iBit_06_LimitNickwinkel
    End Get
  End Property
  Public ReadOnly Property Bit_07_LimitRollwinkel() As Boolean
    Get
      Return iBit_07_LimitRollwinkel
    End Get
  End Property
  Public ReadOnly Property Bit_08_ComFaultSM1() As Boolean
    Get
      Return iBit_08_ComFaultSM1
    End Get
  End Property
  Public ReadOnly Property Bit_09_ComFaultSM2() As Boolean
    Get
      Return iBit_09_ComFaultSM2
    End Get
  End Property

  Public ReadOnly Property Bit_10_DiffNickwinkelSM1() As Boolean
    Get
      Return iBit_10_DiffNickwinkelSM1
    End Get
  End Property

  Public ReadOnly Property Bit_11_DiffNickwinkelSM2() As Boolean
    Get
      Return iBit_11_DiffNickwinkelSM2
    End Get
  End Property

  Public ReadOnly Property Bit_12_Schirmkruemmung() As Boolean
    Get
      Return iBit_12_Schirmkruemmung
    End Get
  End Property
  Public ReadOnly Property Bit_13_Schirm_unterlaufen() As Boolean
    Get
      Return iBit_13_Schirm_unterlaufen
    End Get
  End Property

  Public ReadOnly Property Bit_14_Spare() As Boolean
    Get
      Return iBit_14_Spare
    End Get
  End Property
  Public ReadOnly Property Bit_15_Spare() As Boolean
    Get
      Return iBit_15_Spare
    End Get
  End Property

  ''' <summary>
  ''' Startbyte is 1-based, so the word is read from array indices Startbyte-1 (low byte) and
  ''' Startbyte (high byte); Startbyte 0 or a start on the last element throws
  ''' IndexOutOfRangeException, and nothing is changed when it does.
  ''' </summary>
  Public Sub ExtractStatusBits(ByVal StatusBytes As Byte(), ByVal Startbyte As Short)
    ' Low byte first: with bytes 0x05 at index 4 and 0x81 at index 5 and Startbyte 5, the word is
    ' 5 + 256*129 = 33029 (0x8105), so bits 0, 2, 8 and 15 come out True; the largest possible
    ' sum, 65535, still fits UInt16.
    iStatusword = CType(StatusBytes(Startbyte - 1) + 256 * StatusBytes(Startbyte), UInt16)

    ' Bit n of the word lands in bits(n), so the assignments below map array index directly to the
    ' numbered flag.
    Dim bits As Boolean() = BitsToBooleanArray(iStatusword)

    iBit_00_Lifebit = bits(0)
    iBit_01_SensorcheckOK = bits(1)
    iBit_02_LimitGyroNick = bits(2)
    iBit_03_LimitGyroRoll = bits(3)
    iBit_04_LimitGyroGier = bits(4)
    iBit_05_LimitScheinlot = bits(5)
    iBit_06_LimitNickwinkel = bits(6)
    iBit_07_LimitRollwinkel = bits(7)
    iBit_08_ComFaultSM1 = bits(8)
    iBit_09_ComFaultSM2 = bits(9)
    iBit_10_DiffNickwinkelSM1 = bits(10)
    iBit_11_DiffNickwinkelSM2 = bits(11)
    iBit_12_Schirmkruemmung = bits(12)
    iBit_13_Schirm_unterlaufen = bits(13)
    iBit_14_Spare = bits(14)
    iBit_15_Spare = bits(15)
  End Sub

  ''' <summary>
  ''' Returns a 16-element array where element n is True when bit n of Value is set, by testing one
  ''' single-bit mask per position from bit 0 upward.
  ''' </summary>
  Private Shared Function BitsToBooleanArray(ByVal Value As UShort) As Boolean()
    Dim retVal As Boolean() = New Boolean(15) {}
    ' The mask is a Short, so after 15 shifts it holds -32768 (bit pattern 0x8000); the And below
    ' still tests bit 15 because both operands are widened to Integer, and the final shift past
    ' bit 15 only runs after the last test.
    Dim posValue As Short = 1
    For bit As Short = 0 To 15
      ' Any nonzero masked result converts to True, so the bit's weight does not matter, only
      ' whether it is set.
      retVal(bit) = CBool(Value And posValue)
      posValue <<= 1
    Next bit
    Return retVal
  End Function
End Class

''' <summary>
''' Same decoding as VC_Statusbits, but only bits 0 to 7 carry named meanings here; bits 8 to 15 are
''' still stored as individual Spare flags so the whole word stays readable.
''' </summary>
<Serializable()> _
Public Class SM_Statusbits
  Private iStatusword As UInt16
  Private iBit_00_Lifebit As Boolean
  Private iBit_01_SensorcheckOK As Boolean
  Private iBit_02_LimitGyroNick As Boolean
  Private iBit_03_LimitGyroRoll As Boolean
  Private iBit_04_LimitGyroGier As Boolean
  Private iBit_05_LimitScheinlot As Boolean
  Private iBit_06_LimitNickwinkel As Boolean
  Private iBit_07_LimitRollwinkel As Boolean
  Private iBit_08_Spare As Boolean
  Private iBit_09_Spare As Boolean
  Private iBit_10_Spare As Boolean
  Private iBit_11_Spare As Boolean
  Private iBit_12_Spare As Boolean
  Private iBit_13_Spare As Boolean
  Private iBit_14_Spare As Boolean
  Private iBit_15_Spare As Boolean

  Public ReadOnly Property Statusword() As UInt16
    Get
      Return iStatusword
    End Get
  End Property

  Public ReadOnly Property Bit_00_Lifebit() As Boolean
    Get
      Return iBit_00_Lifebit
    End Get
  End Property
  Public ReadOnly Property Bit_01_SensorcheckOK() As Boolean
    Get
      Return iBit_01_SensorcheckOK
    End Get
  End Property
  Public ReadOnly Property Bit_02_LimitGyroNick() As Boolean
    Get
      Return iBit_02_LimitGyroNick
    End Get
  End Property
  Public ReadOnly Property Bit_03_LimitGyroRoll() As Boolean
    Get
      Return iBit_03_LimitGyroRoll
    End Get
  End Property
  Public ReadOnly Property Bit_04_LimitGyroGier() As Boolean
    Get
      Return iBit_04_LimitGyroGier
    End Get
  End Property
  Public ReadOnly Property Bit_05_LimitScheinlot() As Boolean
    Get
      Return iBit_05_LimitScheinlot
    End Get
  End Property
  Public ReadOnly Property Bit_06_LimitNickwinkel() As Boolean
    Get
      Return iBit_06_LimitNickwinkel
    End Get
  End Property
  Public ReadOnly Property Bit_07_LimitRollwinkel() As Boolean
    Get
      Return iBit_07_LimitRollwinkel
    End Get
  End Property
  Public ReadOnly Property Bit_08_Spare() As Boolean
    Get
      Return iBit_08_Spare
    End Get
  End Property
  Public ReadOnly Property Bit_09_Spare() As Boolean
    Get
      Return iBit_09_Spare
    End Get
  End Property

  Public ReadOnly Property Bit_10_Spare() As Boolean
    Get
      Return iBit_10_Spare
    End Get
  End Property

  Public ReadOnly Property Bit_11_Spare() As Boolean
    Get
      Return iBit_11_Spare
    End Get
  End Property

  Public ReadOnly Property Bit_12_Spare() As Boolean
    Get
      Return iBit_12_Spare
    End Get
  End Property
  Public ReadOnly Property Bit_13_Spare() As Boolean
    Get
      Return iBit_13_Spare
    End Get
  End Property

  Public ReadOnly Property Bit_14_Spare() As Boolean
    Get
      Return iBit_14_Spare
    End Get
  End Property
  Public ReadOnly Property Bit_15_Spare() As Boolean
    Get
      Return iBit_15_Spare
    End Get
  End Property

  ''' <summary>
  ''' Reads the same two bytes in the same order as VC_Statusbits.ExtractStatusBits: low byte at
  ''' index Startbyte-1, high byte at Startbyte.
  ''' </summary>
  Public Sub ExtractStatusBits(ByVal StatusBytes As Byte(), ByVal Startbyte As Short)
    iStatusword = CType(StatusBytes(Startbyte - 1) + 256 * StatusBytes(Startbyte), UInt16)
    Dim bits As Boolean() = BitsToBooleanArray(iStatusword)

    iBit_00_Lifebit = bits(0)
    iBit_01_SensorcheckOK = bits(1)
    iBit_02_LimitGyroNick = bits(2)
    iBit_03_LimitGyroRoll = bits(3)
    iBit_04_LimitGyroGier = bits(4)
    iBit_05_LimitScheinlot = bits(5)
    iBit_06_LimitNickwinkel = bits(6)
    iBit_07_LimitRollwinkel = bits(7)
    iBit_08_Spare = bits(8)
    iBit_09_Spare = bits(9)
    iBit_10_Spare = bits(10)
    iBit_11_Spare = bits(11)
    iBit_12_Spare = bits(12)
    iBit_13_Spare = bits(13)
    iBit_14_Spare = bits(14)
    iBit_15_Spare = bits(15)
  End Sub

  ''' <summary>
  ''' Identical to the helper in VC_Statusbits; a change to the bit order in one copy must be made
  ''' in every copy to keep the classes consistent.
  ''' </summary>
  Private Shared Function BitsToBooleanArray(ByVal Value As UShort) As Boolean()
    Dim retVal As Boolean() = New Boolean(15) {}
    Dim posValue As Short = 1
    For bit As Short = 0 To 15
      retVal(bit) = CBool(Value And posValue)
      posValue <<= 1
    Next bit
    Return retVal
  End Function
End Class

''' <summary>
''' Thirteen signed 16-bit sensor values decoded from one contiguous 26-byte block; the properties
''' only return what the last ExtractSensorwerte call stored.
''' </summary>
<Serializable()> _
Public Class VC_SensorWerte
  Private ig_x_mg As Short
  Private ig_y_mg As Short
  Private ig_z_mg As Short
  Private ig_x_grad As Short
  Private ig_y_grad As Short
  Private ig_z_grad As Short
  Private ir_x As Short
  Private ir_y As Short
  Private ir_z As Short
  Private ir_x_integral As Short
  Private ir_y_integral As Short
  Private ig_vertorsum As Short
  Private ig_Reserve As Short

  Public ReadOnly Property g_x_mg() As Short
    Get
      Return ig_x_mg
    End Get
  End Property

  Public ReadOnly Property g_y_mg() As Short
    Get
      Return ig_y_mg
    End Get
  End Property

  Public ReadOnly Property g_z_mg() As Short
    Get
      Return ig_z_mg
    End Get
  End Property

  Public ReadOnly Property g_x_grad() As Short
    Get
      Return ig_x_grad
    End Get
  End Property

  Public ReadOnly Property g_y_grad() As Short
    Get
      Return ig_y_grad
    End Get
  End Property

  Public ReadOnly Property g_z_grad() As Short
    Get
      Return ig_z_grad
    End Get
  End Property

  Public ReadOnly Property r_x() As Short
    Get
      Return ir_x
    End Get
  End Property

  Public ReadOnly Property r_y() As Short
    Get
      Return ir_y
    End Get
  End Property

  Public ReadOnly Property r_z() As Short
    Get
      Return ir_z
    End Get
  End Property

  Public ReadOnly Property r_x_integral() As Short
    Get
      Return ir_x_integral
    End Get
  End Property

  Public ReadOnly Property r_y_integral() As Short
    Get
      Return ir_y_integral
    End Get
  End Property

  Public ReadOnly Property g_vertorsum() As Short
    Get
      Return ig_vertorsum
    End Get
  End Property

  Public ReadOnly Property g_Reserve() As Short
    Get
      Return ig_Reserve
    End Get
  End Property

  ''' <summary>
  ''' Startbyte is 1-based; values are read at even offsets 0 to 24 from index Startbyte-1, so the
  ''' array must hold at least Startbyte+25 bytes or BitConverter.ToInt16 throws after earlier
  ''' fields have already been overwritten.
  ''' </summary>
  Public Sub ExtractSensorwerte(ByVal RawBytes As Byte(), ByVal Startbyte As Short)
    ' BitConverter uses the platform's byte order, which is little-endian on common hardware:
    ' bytes 0x18 then 0xFC give 0xFC18, read as -1000.
    ig_x_mg = System.BitConverter.ToInt16(RawBytes, Startbyte - 1)
    ig_y_mg = System.BitConverter.ToInt16(RawBytes, Startbyte - 1 + 2)
    ig_z_mg = System.BitConverter.ToInt16(RawBytes, Startbyte - 1 + 4)
    ig_x_grad = System.BitConverter.ToInt16(RawBytes, Startbyte - 1 + 6)
    ig_y_grad = System.BitConverter.ToInt16(RawBytes, Startbyte - 1 + 8)
    ig_z_grad = System.BitConverter.ToInt16(RawBytes, Startbyte - 1 + 10)
    ir_x = System.BitConverter.ToInt16(RawBytes, Startbyte - 1 + 12)
    ir_y = System.BitConverter.ToInt16(RawBytes, Startbyte - 1 + 14)
    ir_z = System.BitConverter.ToInt16(RawBytes, Startbyte - 1 + 16)
    ir_x_integral = System.BitConverter.ToInt16(RawBytes, Startbyte - 1 + 18)
    ir_y_integral = System.BitConverter.ToInt16(RawBytes, Startbyte - 1 + 20)
    ig_vertorsum = System.BitConverter.ToInt16(RawBytes, Startbyte - 1 + 22)
    ' Last field of the block, ending at index Startbyte+24; a changed layout needs a matching
    ' change to this offset list, since nothing here checks the total length.
    ig_Reserve = System.BitConverter.ToInt16(RawBytes, Startbyte - 1 + 24)
  End Sub
End Class

''' <summary>
''' Same 26-byte layout as VC_SensorWerte for the first twelve values; only the value at offset 24
''' differs, exposed as u_batt instead of a reserve.
''' </summary>
<Serializable()> _
Public Class SM_SensorWerte
  Private ig_x_mg As Short
  Private ig_y_mg As Short
  Private ig_z_mg As Short
  Private ig_x_grad As Short
  Private ig_y_grad As Short
  Private ig_z_grad As Short
  Private ir_x As Short
  Private ir_y As Short
  Private ir_z As Short
  Private ir_x_integral As Short
  Private ir_y_integral As Short
  Private ig_vertorsum As Short
  Private iu_batt As Short

  Public ReadOnly Property g_x_mg() As Short
    Get
      Return ig_x_mg
    End Get
  End Property

  Public ReadOnly Property g_y_mg() As Short
    Get
      Return ig_y_mg
    End Get
  End Property

  Public ReadOnly Property g_z_mg() As Short
    Get
      Return ig_z_mg
    End Get
  End Property

  Public ReadOnly Property g_x_grad() As Short
    Get
      Return ig_x_grad
    End Get
  End Property

  Public ReadOnly Property g_y_grad() As Short
    Get
      Return ig_y_grad
    End Get
  End Property

  Public ReadOnly Property g_z_grad() As Short
    Get
      Return ig_z_grad
    End Get
  End Property

  Public ReadOnly Property r_x() As Short
    Get
      Return ir_x
    End Get
  End Property

  Public ReadOnly Property r_y() As Short
    Get
      Return ir_y
    End Get
  End Property

  Public ReadOnly Property r_z() As Short
    Get
      Return ir_z
    End Get
  End Property

  Public ReadOnly Property r_x_integral() As Short
    Get
      Return ir_x_integral
    End Get
  End Property

  Public ReadOnly Property r_y_integral() As Short
    Get
      Return ir_y_integral
    End Get
  End Property

  Public ReadOnly Property g_vertorsum() As Short
    Get
      Return ig_vertorsum
    End Get
  End Property

  Public ReadOnly Property u_batt() As Short
    Get
      Return iu_batt
    End Get
  End Property

  ''' <summary>
  ''' Reads the block exactly as VC_SensorWerte does, so both classes can be filled from the same
  ''' array position when the layouts match.
  ''' </summary>
  Public Sub ExtractSensorwerte(ByVal RawBytes As Byte(), ByVal StartByte As Short)
    ig_x_mg = System.BitConverter.ToInt16(RawBytes, StartByte - 1 + 0)
    ig_y_mg = System.BitConverter.ToInt16(RawBytes, StartByte - 1 + 2)
    ig_z_mg = System.BitConverter.ToInt16(RawBytes, StartByte - 1 + 4)
    ig_x_grad = System.BitConverter.ToInt16(RawBytes, StartByte - 1 + 6)
    ig_y_grad = System.BitConverter.ToInt16(RawBytes, StartByte - 1 + 8)
    ig_z_grad = System.BitConverter.ToInt16(RawBytes, StartByte - 1 + 10)
    ir_x = System.BitConverter.ToInt16(RawBytes, StartByte - 1 + 12)
    ir_y = System.BitConverter.ToInt16(RawBytes, StartByte - 1 + 14)
    ir_z = System.BitConverter.ToInt16(RawBytes, StartByte - 1 + 16)
    ir_x_integral = System.BitConverter.ToInt16(RawBytes, StartByte - 1 + 18)
    ir_y_integral = System.BitConverter.ToInt16(RawBytes, StartByte - 1 + 20)
    ig_vertorsum = System.BitConverter.ToInt16(RawBytes, StartByte - 1 + 22)
    ' Offset 24 is the thirteenth signed value; it is stored without scaling, so any unit
    ' conversion is up to the caller.
    iu_batt = System.BitConverter.ToInt16(RawBytes, StartByte - 1 + 24)
  End Sub
End Class

''' <summary>
''' Header and trailer values of one module record: two single bytes at the start, then five signed
''' 16-bit values at offsets 30 to 38 from the same start position.
''' </summary>
<Serializable()> _
Public Class ModulwerteVC
  Private iModulAdress As Byte
  Private ibRes As Byte
  Private ia_radial As Short
  Private ir_radial As Short
  Private iPa4 As Short
  Private iPa5 As Short
  Private iSerialNumber As Short

  Public ReadOnly Property ModulAdress() As Byte
    Get
      Return iModulAdress
    End Get
  End Property

  Public ReadOnly Property bRes() As Byte
    Get
      Return ibRes
    End Get
  End Property

  Public ReadOnly Property a_radial() As Short
    Get
      Return ia_radial
    End Get
  End Property

  Public ReadOnly Property r_radial() As Short
    Get
      Return ir_radial
    End Get
  End Property

  Public ReadOnly Property Pa4() As Short
    Get
      Return iPa4
    End Get
  End Property

  Public ReadOnly Property Pa5() As Short
    Get
      Return iPa5
    End Get
  End Property

  Public ReadOnly Property SerialNumber() As Short
    Get
      Return iSerialNumber
    End Get
  End Property

  ''' <summary>
  ''' StartByte is 1-based and marks the first byte of the record; the last value ends at index
  ''' StartByte+38, so the array needs at least StartByte+39 elements.
  ''' </summary>
  Public Sub ExtractModulwerte(ByVal RawBytes As Byte(), ByVal StartByte As Short)
    ' Single bytes are taken directly, so they need no byte-order handling, unlike the 16-bit
    ' values below.
    iModulAdress = RawBytes(StartByte - 1)
    ibRes = RawBytes(StartByte)
    ' Offsets 2 to 29 relative to the record start are not read by this method. With StartByte 1,
    ' a_radial comes from indices 30-31 and SerialNumber from indices 38-39.
    Me.ia_radial = System.BitConverter.ToInt16(RawBytes, StartByte - 1 + 30)
    Me.ir_radial = System.BitConverter.ToInt16(RawBytes, StartByte - 1 + 32)
    Me.iPa4 = System.BitConverter.ToInt16(RawBytes, StartByte - 1 + 34)
    Me.iPa5 = System.BitConverter.ToInt16(RawBytes, StartByte - 1 + 36)
    Me.iSerialNumber = System.BitConverter.ToInt16(RawBytes, StartByte - 1 + 38)
  End Sub
End Class

''' <summary>
''' Same record layout as ModulwerteVC, except that the second byte is exposed as RSSI and the
''' values at offsets 34 to 38 are ErrorACK, ErrorData and Reserve3.
''' </summary>
<Serializable()> _
Public Class ModulwerteSM
  Private iModulAdress As Byte
  Private irssi As Byte
  Private ia_radial As Short
  Private ir_radial As Short
  Private iErrorACK As Short
  Private iErrorData As Short
  Private iReserve3 As Short

  Public ReadOnly Property ModulAdress() As Byte
    Get
      Return iModulAdress
    End Get
  End Property

  Public ReadOnly Property RSSI() As Byte
    Get
      Return irssi
    End Get
  End Property

  Public ReadOnly Property a_radial() As Short
    Get
      Return ia_radial
    End Get
  End Property

  Public ReadOnly Property r_radial() As Short
    Get
      Return ir_radial
    End Get
  End Property

  Public ReadOnly Property ErrorACK() As Short
    Get
      Return iErrorACK
    End Get
  End Property

  Public ReadOnly Property ErrorData() As Short
    Get
      Return iErrorData
    End Get
  End Property

  Public ReadOnly Property Reserve3() As Short
    Get
      Return iReserve3
    End Get
  End Property

  ''' <summary>
  ''' Uses the same 1-based positions as ModulwerteVC.ExtractModulwerte, so a record decoded by
  ''' either class reads identical byte positions.
  ''' </summary>
  Public Sub ExtractModulwerte(ByVal RawBytes As Byte(), ByVal StartByte As Short)
    iModulAdress = RawBytes(StartByte - 1)
    ' Stored as a raw unsigned byte, range 0 to 255, with no conversion.
    irssi = RawBytes(StartByte)
    Me.ia_radial = System.BitConverter.ToInt16(RawBytes, StartByte - 1 + 30)
    Me.ir_radial = System.BitConverter.ToInt16(RawBytes, StartByte - 1 + 32)
    Me.iErrorACK = System.BitConverter.ToInt16(RawBytes, StartByte - 1 + 34)
    Me.iErrorData = System.BitConverter.ToInt16(RawBytes, StartByte - 1 + 36)
    Me.iReserve3 = System.BitConverter.ToInt16(RawBytes, StartByte - 1 + 38)
  End Sub
End Class

''' <summary>
''' Groups the module values, sensor values and status bits of one module of the VC kind; each part
''' is decoded separately by calling its own Extract method with the shared byte array.
''' </summary>
<Serializable()> _
Public Class VirtualCage
  Private iM As ModulwerteVC
  Private iSW As VC_SensorWerte
  Private iSTW As VC_Statusbits

  ''' <summary>
  ''' All three parts are created here and their backing fields are never reassigned, so Modul,
  ''' Sensoren and Status never return Nothing and always return the same instances.
  ''' </summary>
  Public Sub New()
    iM = New ModulwerteVC
    iSW = New VC_SensorWerte
    iSTW = New VC_Statusbits
  End Sub

  Public ReadOnly Property Modul() As ModulwerteVC
    Get
      Return iM
    End Get
  End Property

  Public ReadOnly Property Sensoren() As VC_SensorWerte
    Get
      Return iSW
    End Get
  End Property

  Public ReadOnly Property Status() As VC_Statusbits
    Get
      Return iSTW
    End Get
  End Property
End Class

''' <summary>
''' Counterpart of VirtualCage built from the SM variants of the three parts, with the same creation
''' rule: each property always returns the single instance made in the constructor.
''' </summary>
<Serializable()> _
Public Class SensorModule
  Private iM As ModulwerteSM
  Private iSW As SM_SensorWerte
  Private iSTW As SM_Statusbits

  Public Sub New()
    iM = New ModulwerteSM
    iSW = New SM_SensorWerte
    iSTW = New SM_Statusbits
  End Sub

  Public ReadOnly Property Modul() As ModulwerteSM
    Get
      Return iM
    End Get
  End Property

  Public ReadOnly Property Sensoren() As SM_SensorWerte
    Get
      Return iSW
    End Get
  End Property

  Public ReadOnly Property Status() As SM_Statusbits
    Get
      Return iSTW
    End Get
  End Property
End Class

#Region "Motortreiber"
''' <summary>
''' Wraps one MotorData record, created in the constructor; the property returns that same instance,
''' so changes made through it are kept in this object.
''' </summary>
Public Class LogData
  Private iLoggedMotorData As MotorData

  Public Sub New()
    iLoggedMotorData = New MotorData
  End Sub

  Public ReadOnly Property LoggedMotorData() As MotorData
    Get
      Return iLoggedMotorData
    End Get
  End Property
End Class

''' <summary>
''' One motor log record with freely settable values; only Steuerbyte and Errorbyte have side
''' effects, keeping their decoded bit objects in step.
''' </summary>
Public Class MotorData
  Private iDatensatznummer As Integer
  Private iIntervall As Integer
  Private iDatum As DateTime
  Private iAdresse As Short
  Private iPWM_Sollwert As Integer
  Private iSpannung As Double
  Private iStrom As Double
  Private iScheinleistung As Double
  Private iDrehzahl As Integer
  Private iTemp_Akku As Integer
  Private iTemp_Motor As Integer
  Private iTemp_Steller As Integer
  Private iMotorstrom As Double
  Private iBmsStatuswort As UInt32
  Private iEntnahmekapazitaetAH As Double
  Private iEntnahmekapazitaetWH As Double
  Private iBetriebsminuten As Integer
  Private iMotorlaufzeit As Integer
  Private iSteuerbyte As Byte
  Private iErrorbyte As Byte
  Private iPotiwert As Double
  Private iHoeheA1 As Double
  Private iHoeheA3 As Double
  Private iMoment As Double
  Private iVaiometer As Double
  ''' <summary>
  ''' Created in the constructor and updated in place, never replaced, so a reference taken from
  ''' Steuerbits stays current after later Steuerbyte assignments.
  ''' </summary>
  Private iSteuerbits As MotorDataControlByte
  Private iErrorbits As MotorDataErrorByte

  ''' <summary>
  ''' Both bit decoders must exist before Steuerbyte or Errorbyte is first set, or their setters
  ''' would fail on a null reference.
  ''' </summary>
  Public Sub New()
    iSteuerbits = New MotorDataControlByte
    iErrorbits = New MotorDataErrorByte
  End Sub

  Public Property Datensatznummer() As Integer
    Get
      Return iDatensatznummer
    End Get
    Set(ByVal DatensatzNr As Integer)
      iDatensatznummer = DatensatzNr
    End Set
  End Property

  Public Property Intervall() As Integer
    Get
      Return iIntervall
    End Get
    Set(ByVal Value As Integer)
      iIntervall = Value
    End Set
  End Property
  Public Property Datum() As System.DateTime
    Get
      Return iDatum
    End Get
    Set(ByVal LogDatum As System.DateTime)
      iDatum = LogDatum
    End Set
  End Property

  Public Property Adresse() As Short
    Get
      Return iAdresse
    End Get
    Set(ByVal Value As Short)
      iAdresse = Value
    End Set
  End Property

  Public Property PWM_Sollwert() As Integer
    Get
      Return iPWM_Sollwert
    End Get
    Set(ByVal PWM_Soll As Integer)
      iPWM_Sollwert = PWM_Soll
    End Set
  End Property
  Public Property Spannung() As Double
    Get
      Return iSpannung
    End Get
    Set(ByVal U As Double)
      iSpannung = U
    End Set
  End Property
  Public Property Strom() As Double
    Get
      Return iStrom
    End Get
    Set(ByVal I As Double)
      iStrom = I
    End Set
  End Property
  Public Property Scheinleistung() As Double
    Get
      Return iScheinleistung
    End Get
    Set(ByVal Value As Double)
      iScheinleistung = Value
    End Set
  End Property

  Public Property Drehzahl() As Integer
    Get
      Return iDrehzahl
    End Get
    Set(ByVal Rpm As Integer)
      iDrehzahl = Rpm
    End Set
  End Property

  Public Property Temp_Akku() As Integer
    Get
      Return iTemp_Akku
    End Get
    Set(ByVal Value As Integer)
      iTemp_Akku = Value
    End Set
  End Property

  Public Property Temp_Motor() As Integer
    Get
      Return iTemp_Motor
    End Get
    Set(ByVal Value As Integer)
      iTemp_Motor = Value
    End Set
  End Property

  Public Property Temp_Steller() As Integer
    Get
      Return iTemp_Steller
    End Get
    Set(ByVal Value As Integer)
      iTemp_Steller = Value
    End Set
  End Property

  Public Property Motorstrom() As Double
    Get
      Return iMotorstrom
    End Get
    Set(ByVal Value As Double)
      iMotorstrom = Value
    End Set
  End Property

  Public Property BmsStatuswort() As UInt32
    Get
      Return iBmsStatuswort
    End Get
    Set(ByVal Statuswort As UInt32)
      iBmsStatuswort = Statuswort
    End Set
  End Property

  Public Property EntnahmekapazitaetAH() As Double
    Get
      Return iEntnahmekapazitaetAH
    End Get
    Set(ByVal Value As Double)
      iEntnahmekapazitaetAH = Value
    End Set
  End Property

  Public Property EntnahmekapazitaetWH() As Double
    Get
      Return iEntnahmekapazitaetWH
    End Get
    Set(ByVal Value As Double)
      iEntnahmekapazitaetWH = Value
    End Set
  End Property

  Public Property Betriebsminuten() As Integer
    Get
      Return iBetriebsminuten
    End Get
    Set(ByVal Min As Integer)
      iBetriebsminuten = Min
    End Set
  End Property
  Public Property Motorlaufzeit() As Integer
    Get
      Return iMotorlaufzeit
    End Get
    Set(ByVal ZeitStart As Integer)
      iMotorlaufzeit = ZeitStart
    End Set
  End Property
  Public Property Steuerbyte() As Byte
    Get
      Return iSteuerbyte
    End Get
    Set(ByVal Value As Byte)
      iSteuerbyte = Value
      ' Decoding happens on every assignment, even of an unchanged value, so Steuerbits always
      ' matches the stored byte; until the first assignment both are 0 and all flags are False.
      iSteuerbits.ExtractControlBits(iSteuerbyte)
    End Set
  End Property
  Public Property Errorbyte() As Byte
    Get
      Return iErrorbyte
    End Get
    Set(ByVal Value As Byte)
      iErrorbyte = Value
      ' Same rule as for Steuerbyte: each assignment re-decodes the byte into Errorbits.
      iErrorbits.ExtractErrorBits(iErrorbyte)
    End Set
  End Property

  Public Property Potiwert() As Double
    Get
      Return iPotiwert
    End Get
    Set(ByVal Value As Double)
      iPotiwert = Value
    End Set
  End Property


  Public Property HoeheA1() As Double
    Get
      Return iHoeheA1
    End Get
    Set(ByVal Value As Double)
      iHoeheA1 = Value
    End Set
  End Property

  Public Property HoeheA3() As Double
    Get
      Return iHoeheA3
    End Get
    Set(ByVal Value As Double)
      iHoeheA3 = Value
    End Set
  End Property

  Public Property Vaiometer() As Double
    Get
      Return iVaiometer
    End Get
    Set(ByVal Value As Double)
      iVaiometer = Value
    End Set
  End Property

  Public Property Moment() As Double
    Get
      Return iMoment
    End Get
    Set(ByVal Value As Double)
      iMoment = Value
    End Set
  End Property

  ''' <summary>
  ''' Read-only; the flags change only through the Steuerbyte setter, never by assigning a new
  ''' decoder.
  ''' </summary>
  Public ReadOnly Property Steuerbits() As MotorDataControlByte
    Get
      Return iSteuerbits
    End Get
  End Property

  Public ReadOnly Property Errorbits() As MotorDataErrorByte
    Get
      Return iErrorbits
    End Get
  End Property
End Class

''' <summary>
''' Splits an 8-bit control byte into eight named flags; ControlByte holds the raw value passed to
''' the most recent decode.
''' </summary>
Public Class MotorDataControlByte
  Private iControlByte As Byte
  Private iBit_00_Freigabe As Boolean
  Private iBit_01_Fernsteuerung As Boolean
  Private iBit_02_TasteGruen As Boolean
  Private iBit_03_ResetMaster As Boolean
  Private iBit_04_Livebit As Boolean
  Private iBit_05_Spare As Boolean
  Private iBit_06_Spare As Boolean
  Private iBit_07_Spare As Boolean

  Public ReadOnly Property ControlByte() As Byte
    Get
      Return iControlByte
    End Get
  End Property

  Public ReadOnly Property Bit_00_Freigabe() As Boolean
    Get
      Return iBit_00_Freigabe
    End Get
  End Property
  Public ReadOnly Property Bit_01_Fernsteuerung() As Boolean
    Get
      Return iBit_01_Fernsteuerung
    End Get
  End Property
  Public ReadOnly Property Bit_02_TasteGruen() As Boolean
    Get
      Return iBit_02_TasteGruen
    End Get
  End Property
  Public ReadOnly Property Bit_03_ResetMaster() As Boolean
    Get
      Return iBit_03_ResetMaster
    End Get
  End Property
  Public ReadOnly Property Bit_04_Livebit() As Boolean
    Get
      Return iBit_04_Livebit
    End Get
  End Property
  Public ReadOnly Property Bit_05_Spare() As Boolean
    Get
      Return iBit_05_Spare
    End Get
  End Property
  Public ReadOnly Property Bit_06_Spare() As Boolean
    Get
      Return iBit_06_Spare
    End Get
  End Property
  Public ReadOnly Property Bit_07_Spare() As Boolean
    Get
      Return iBit_07_Spare
    End Get
  End Property

  ''' <summary>
  ''' Example: 0x13 (binary 00010011) sets Bit_00_Freigabe, Bit_01_Fernsteuerung and Bit_04_Livebit
  ''' to True and all other flags to False.
  ''' </summary>
  Public Sub ExtractControlBits(ByVal ControlByte As Byte)
    ' The Byte widens to UShort, so elements 8 to 15 of the returned array are always False and
    ' are not used.
    Dim bits As Boolean() = BitsToBooleanArray(ControlByte)

    iControlByte = ControlByte

    iBit_00_Freigabe = bits(0)
    iBit_01_Fernsteuerung = bits(1)
    iBit_02_TasteGruen = bits(2)
    iBit_03_ResetMaster = bits(3)
    iBit_04_Livebit = bits(4)
    iBit_05_Spare = bits(5)
    iBit_06_Spare = bits(6)
    iBit_07_Spare = bits(7)
  End Sub

  ''' <summary>
  ''' Same bit-splitting helper as in the status-bit classes, kept at 16 positions even though only
  ''' the lower 8 are read here.
  ''' </summary>
  Private Shared Function BitsToBooleanArray(ByVal Value As UShort) As Boolean()
    Dim retVal As Boolean() = New Boolean(15) {}
    Dim posValue As Short = 1
    For bit As Short = 0 To 15
      retVal(bit) = CBool(Value And posValue)
      posValue <<= 1
    Next bit
    Return retVal
  End Function
End Class

''' <summary>
''' Splits an 8-bit error byte into eight named flags, decoded the same way as MotorDataControlByte.
''' </summary>
Public Class MotorDataErrorByte
  Private iErrorByte As Byte
  Private iBit_00_Unterspannung As Boolean
  Private iBit_01_Uebertemp_Steller As Boolean
  Private iBit_02_Uebertemp_Motor As Boolean
  Private iBit_03_Uebertemp_Akku As Boolean
  Private iBit_04_Ueberstrom As Boolean
  Private iBit_05_Abschaltung As Boolean
  Private iBit_06_Freigabe_Extern As Boolean
  Private iBit_07_PotiNichtAufMin As Boolean

  Public ReadOnly Property ErrorByte() As Byte
    Get
      Return iErrorByte
    End Get
  End Property

  Public ReadOnly Property Bit_00_Unterspannung() As Boolean
    Get
      Return iBit_00_Unterspannung
    End Get
  End Property
  Public ReadOnly Property Bit_01_Uebertemp_Steller() As Boolean
    Get
      Return iBit_01_Uebertemp_Steller
    End Get
  End Property
  Public ReadOnly Property Bit_02_Uebertemp_Motor() As Boolean
    Get
      Return iBit_02_Uebertemp_Motor
    End Get
  End Property
  Public ReadOnly Property Bit_03_Uebertemp_Akku() As Boolean
    Get
      Return iBit_03_Uebertemp_Akku
    End Get
  End Property
  Public ReadOnly Property Bit_04_Ueberstrom() As Boolean
    Get
      Return iBit_04_Ueberstrom
    End Get
  End Property
  Public ReadOnly Property Bit_05_Abschaltung() As Boolean
    Get
      Return iBit_05_Abschaltung
    End Get
  End Property
  Public ReadOnly Property Bit_06_Freigabe_Extern() As Boolean
    Get
      Return iBit_06_Freigabe_Extern
    End Get
  End Property
  Public ReadOnly Property Bit_07_PotiNichtAufMin() As Boolean
    Get
      Return iBit_07_PotiNichtAufMin
    End Get
  End Property

  ''' <summary>
  ''' Example: 0x21 (binary 00100001) sets Bit_00_Unterspannung and Bit_05_Abschaltung to True and
  ''' clears every other flag, since all eight are overwritten on each call.
  ''' </summary>
  Public Sub ExtractErrorBits(ByVal ErrorByte As Byte)
    Dim bits As Boolean() = BitsToBooleanArray(ErrorByte)

    iErrorByte = ErrorByte

    iBit_00_Unterspannung = bits(0)
    iBit_01_Uebertemp_Steller = bits(1)
    iBit_02_Uebertemp_Motor = bits(2)
    iBit_03_Uebertemp_Akku = bits(3)
    iBit_04_Ueberstrom = bits(4)
    iBit_05_Abschaltung = bits(5)
    iBit_06_Freigabe_Extern = bits(6)
    iBit_07_PotiNichtAufMin = bits(7)
  End Sub

  ''' <summary>
  ''' Third copy of the 16-position helper; only elements 0 to 7 matter, because the input comes
  ''' from a Byte.
  ''' </summary>
  Private Shared Function BitsToBooleanArray(ByVal Value As UShort) As Boolean()
    Dim retVal As Boolean() = New Boolean(15) {}
    Dim posValue As Short = 1
    For bit As Short = 0 To 15
      retVal(bit) = CBool(Value And posValue)
      posValue <<= 1
    Next bit
    Return retVal
  End Function
End Class
#End Region
