''' <summary>
''' Holds one received telegram record: a timestamp and its numbered fields as plain properties. Two
''' raw bytes, the control byte (P17) and the error byte (P19), are decoded when they are assigned.
''' Each setter stores the byte and at once hands it to its own ADIControlByte or ADIErrorByte
''' instance, which splits it into eight flags. Steuerbits and Errorbits return those same
''' instances, so a reference read earlier shows later assignments too.
''' </summary>
Friend Class ADI

	''' <summary>
	''' Raw values behind P17 and P19; the flag objects match them only because both setters decode
	''' right after storing.
	''' </summary>
	Dim iSteuerbyte As Byte
	Dim iErrorbyte As Byte

	''' <summary>
	''' Created once per ADI and reused, so each assignment overwrites the flags in place. Until P17
	''' or P19 is first set, every flag reads False and the raw byte reads 0.
	''' </summary>
	Dim iSteuerbits As New ADIControlByte
	Dim iErrorbits As New ADIErrorByte

	Public Property TimeStamp As Date
	Public Property P01_SourceAdress As Byte
	Public Property P02_TargetAdress As Byte
	Public Property P03_TelegramLength As Byte
	Public Property P04_TelegramID As Byte
	Public Property P05_Reserved As Byte
	Public Property P06_PwmValue As UInt16
	Public Property P07_McLinkVoltage As Double
	Public Property P08_BatteryCurrent As Double
	Public Property P09_MotorRpm As UInt16
	Public Property P10_TempBattery As Byte
	Public Property P11_TempMotor As Byte
	Public Property P12_TempController As Byte
	Public Property P13_BmsStatusword As UInt16
	Public Property P14_MotorCurrent As Int16
	Public Property P15_BatteryCapacity As UInt16
	Public Property P16_OperationTime As UInt16
	Public Property P18_Reserved As Byte
	Public Property P20_Reserved As Byte
	Public Property P21_Throttle As Byte
	Public Property P22_TorqueSensor As UInt16
	Public Property P23_SubID As Byte
	Public Property P24_Reserved As Byte
	Public Property P25_ParameterNumer As UInt16
	Public Property P26_Name As String
	Public Property P27_Reserved As Byte
	Public Property P28_ParameterValue As UInt32
	Public Property P29_ParameterMin As UInt32
	Public Property P30_ParameterMax As UInt32
	Public Property P31_ParameterDefault As UInt32
	Public Property P32_ParameterOk As Byte

	Public Property P17_Steuerbyte As Byte
		Get
			Return iSteuerbyte
		End Get
		Set(value As Byte)
			iSteuerbyte = value
			' Stores before decoding, so ControlByte on the flag object and P17 report the same
			' value.
			iSteuerbits.ExtractControlBits(iSteuerbyte)
		End Set
	End Property

	Public Property P19_Errorbyte As Byte
		Get
			Return iErrorbyte
		End Get
		Set(value As Byte)
			iErrorbyte = value
			iErrorbits.ExtractErrorBits(iErrorbyte)
		End Set
	End Property

	''' <summary>
	''' Returns the live instance, not a copy, so its flags change whenever P17 is set again.
	''' </summary>
	Public ReadOnly Property Steuerbits As ADIControlByte
		Get
			Return iSteuerbits
		End Get
	End Property
	Public ReadOnly Property Errorbits As ADIErrorByte
		Get
			Return iErrorbits
		End Get
	End Property
End Class

''' <summary>
''' Exposes a control byte and its eight bits as read-only flags; ExtractControlBits is the only
''' member that writes them.
''' </summary>
Public Class ADIControlByte

	Private iControlByte As Byte

	Private iBit_00_Freigabe As Boolean
	Private iBit_01_Fernsteuerung As Boolean
	Private iBit_02_Taste As Boolean
	Private iBit_03_Spare As Boolean
	Private iBit_04_Livebit As Boolean
	Private iBit_05_BmsLimit As Boolean
	Private iBit_06_StatusPinF3 As Boolean
	Private iBit_07_StatusPinF4 As Boolean

	Public ReadOnly Property ControlByte As Byte
		Get
			Return iControlByte
		End Get
	End Property
	Public ReadOnly Property Bit_00_Freigabe As Boolean
		Get
			Return iBit_00_Freigabe
		End Get
	End Property
	Public ReadOnly Property Bit_01_Fernsteuerung As Boolean
		Get
			Return iBit_01_Fernsteuerung
		End Get
	End Property
	Public ReadOnly Property Bit_02_Taste As Boolean
		Get
			Return iBit_02_Taste
		End Get
	End Property
	Public ReadOnly Property Bit_03_Spare As Boolean
		Get
			Return iBit_03_Spare
		End Get
	End Property
	Public ReadOnly Property Bit_04_Livebit As Boolean
		Get
			Return iBit_04_Livebit
		End Get
	End Property
	Public ReadOnly Property Bit_05_BmsLimit As Boolean
		Get
			Return iBit_05_BmsLimit
		End Get
	End Property
	Public ReadOnly Property Bit_06_StatusPinF3 As Boolean
		Get
			Return iBit_06_StatusPinF3
		End Get
	End Property
	Public ReadOnly Property Bit_07_StatusPinF4 As Boolean
		Get
			Return iBit_07_StatusPinF4
		End Get
	End Property

	''' <summary>
	''' Maps bit n (value 2^n) to the flag numbered n. Example: 0x05 sets Bit_00_Freigabe and
	''' Bit_02_Taste True and the other six False. All eight flags are rewritten, so nothing from
	''' the previous byte survives.
	''' </summary>
	Public Sub ExtractControlBits(ControlByte As Byte)
		iControlByte = ControlByte
		' The Byte widens to UInt16, so the array has 16 entries, but only indexes 0 to 7 are
		' read, and 8 to 15 are always False here.
		Dim Bits As Boolean() = BitsToBooleanArray(ControlByte)
		iBit_00_Freigabe = Bits(0)
		iBit_01_Fernsteuerung = Bits(1)
		iBit_02_Taste = Bits(2)
		iBit_03_Spare = Bits(3)
		iBit_04_Livebit = Bits(4)
		iBit_05_BmsLimit = Bits(5)
		iBit_06_StatusPinF3 = Bits(6)
		iBit_07_StatusPinF4 = Bits(7)
	End Sub

	''' <summary>
	''' Returns 16 Booleans where index i is True when bit i of Value is set; ReDim sizes the
	''' function's own return variable.
	''' </summary>
	Private Shared Function BitsToBooleanArray(Value As UInt16) As Boolean()

		ReDim BitsToBooleanArray(15)
		' Mask doubles each pass (1, 2, 4 and so on). At index 15 it holds -32768, whose
		' sign-extended pattern still isolates bit 15 in the And. The shift after the last pass
		' gives 0, which is never used.
		Dim Mask As Int16 = 1
		For BitIndex As Int16 = 0 To 15
			' A nonzero masked result converts to True and zero converts to False.
			BitsToBooleanArray.SetValue(CType(Value And Mask, Boolean), BitIndex)
			Mask = Mask << 1
		Next
	End Function

End Class

''' <summary>
''' Decodes an error byte into eight read-only flags in the same way; ExtractErrorBits is the only
''' writer.
''' </summary>
Public Class ADIErrorByte

	Private iErrorByte As Byte

	Private iBit_00_Unterspannung As Boolean
	Private iBit_01_Uebertemp_Steller As Boolean
	Private iBit_02_Uebertemp_Motor As Boolean
	Private iBit_03_Uebertemp_Akku As Boolean
	Private iBit_04_Ueberstrom As Boolean
	Private iBit_05_Abschaltung As Boolean
	Private iBit_06_Freigabe_Extern As Boolean
	Private iBit_07_PotiNichtAufMin As Boolean

	Public ReadOnly Property ErrorByte As Byte
		Get
			Return iErrorByte
		End Get
	End Property
	Public ReadOnly Property Bit_00_Unterspannung As Boolean
		Get
			Return iBit_00_Unterspannung
		End Get
	End Property
	Public ReadOnly Property Bit_01_Uebertemp_Steller As Boolean
		Get
			Return iBit_01_Uebertemp_Steller
		End Get
	End Property
	Public ReadOnly Property Bit_02_Uebertemp_Motor As Boolean
		Get
			Return iBit_02_Uebertemp_Motor
		End Get
	End Property
	Public ReadOnly Property Bit_03_Uebertemp_Akku As Boolean
		Get
			Return iBit_03_Uebertemp_Akku
		End Get
	End Property
	Public ReadOnly Property Bit_04_Ueberstrom As Boolean
		Get
			Return iBit_04_Ueberstrom
		End Get
	End Property
	Public ReadOnly Property Bit_05_Abschaltung As Boolean
		Get
			Return iBit_05_Abschaltung
		End Get
	End Property
	Public ReadOnly Property Bit_06_Freigabe_Extern As Boolean
		Get
			Return iBit_06_Freigabe_Extern
		End Get
	End Property
	Public ReadOnly Property Bit_07_PotiNichtAufMin As Boolean
		Get
			Return iBit_07_PotiNichtAufMin
		End Get
	End Property

	''' <summary>
	''' Same bit-to-flag mapping as the control byte. Example: 0x11 sets Bit_00_Unterspannung and
	''' Bit_04_Ueberstrom True.
	''' </summary>
	Public Sub ExtractErrorBits(ErrorByte As Byte)
		iErrorByte = ErrorByte
		Dim Bits As Boolean() = BitsToBooleanArray(ErrorByte)
		iBit_00_Unterspannung = Bits(0)
		iBit_01_Uebertemp_Steller = Bits(1)
		iBit_02_Uebertemp_Motor = Bits(2)
		iBit_03_Uebertemp_Akku = Bits(3)
		iBit_04_Ueberstrom = Bits(4)
		iBit_05_Abschaltung = Bits(5)
		iBit_06_Freigabe_Extern = Bits(6)
		iBit_07_PotiNichtAufMin = Bits(7)
	End Sub

	''' <summary>
	''' Each class keeps its own private copy of this helper, so a change to one copy leaves the
	''' other unchanged.
	''' </summary>
	Private Shared Function BitsToBooleanArray(Value As UInt16) As Boolean()

		ReDim BitsToBooleanArray(15)
		Dim Mask As Int16 = 1
		For BitIndex As Int16 = 0 To 15
			BitsToBooleanArray.SetValue(CType(Value And Mask, Boolean), BitIndex)
			Mask = Mask << 1
		Next
	End Function

End Class
' SplistUpsAdiTelegram End #########################################################################################
