' Polls one or more bus modules over a single serial port: each timer tick picks the next address
' in turn, SendRequest writes a three-byte request, and CheckData then reads whatever bytes have
' already arrived. Replies are accepted only if the buffer starts with a polled address and holds
' whole packets, and each packet's last byte must match the CRC8 of the bytes before it. ZCom,
' OpenRequest and ComPortOK are shared by the send, receive and error paths. OpenComPort must
' succeed before StartCommunication, because SendRequest does nothing while ComPortOK is False.
Option Explicit On

''' <summary>
''' Polls modules in turn by address over one serial port on a timer, checks replies by length and
''' CRC8, and keeps per-address counters in ZCom. It raises DataReceived, CounterChanged and
''' ComPortFault.
''' </summary>
Public Class VCV_Com

    Private iRequestInterval As Short
    Private iComPort As String
    Private iBaudRate As Integer
    Private iDataBits As Integer
    Private iStopBits As IO.Ports.StopBits
    Private iParity As IO.Ports.Parity
    Private iPaketlaenge As Integer
    ''' <summary>
    ''' Addresses to poll. Only the keys are read in this class, and their ascending order fixes the
    ''' polling order.
    ''' </summary>
    Private iAdressListe As SortedList(Of Byte, Integer)
    ''' <summary>
    ''' Maps a zero-based polling position to an address. It is rebuilt whenever the address list
    ''' changes, so positions 0 to AnzahlAdressen-1 all exist.
    ''' </summary>
    Private iToggleAdrList As Dictionary(Of Integer, Byte)
    Private AnzahlAdressen As Integer
    ''' <summary>
    ''' One-based position of the next address to poll. The tick subtracts 1 from it to index
    ''' iToggleAdrList.
    ''' </summary>
    Private AdressCounterToggle As Integer
    ''' <summary>
    ''' Its Tick drives the whole request and receive cycle.
    ''' </summary>
    Private WithEvents RequestTimer As CorrectedTimer
    Friend WithEvents myComPort As IO.Ports.SerialPort
    ''' <summary>
    ''' Set only after a successful Open. It is cleared by a write error, a serial error, a port
    ''' found closed, or CloseComPort. SendRequest and CheckData do nothing while it is False.
    ''' </summary>
    Private ComPortOK As Boolean
    Private iTransmitComData As Boolean

    ''' <summary>
    ''' One ComCounter per polled address. Its Fehlerzaehler counts requests since the last accepted
    ''' reply and triggers the disconnect at 25.
    ''' </summary>
    Private ZCom As Dictionary(Of Byte, ComCounter)

    Public Sub New()
       
        iBaudRate = 115200
        iDataBits = 8
        iStopBits = IO.Ports.StopBits.One
        iParity = IO.Ports.Parity.None
        iPaketlaenge = 103
        iRequestInterval = 100

        RequestTimer = New CorrectedTimer
        RequestTimer.Interval = iRequestInterval

        iAdressListe = New SortedList(Of Byte, Integer)
        iToggleAdrList = New Dictionary(Of Integer, Byte)
        ''Defaultadresse
        iAdressListe.Add(&HA0, 0)

        ' The default address A0 must be in the address list, the toggle map and the counters, so
        ' that both the tick and CheckData find it.
        iToggleAdrList.Add(0, &HA0)
        AnzahlAdressen = 1
        AdressCounterToggle = 1

        ' Default ComPort = COM1
        SetComPort("COM1")

        ZCom = New Dictionary(Of Byte, ComCounter)
        ZCom.Add(&HA0, New ComCounter)
        ' LastDataBytes must be exactly one packet long, because CheckData copies iPaketlaenge
        ' bytes into it.
        ReDim LastDataBytes(iPaketlaenge - 1)
    End Sub

    Sub New(ComPort As String, Baudrate As Integer, DataBits As Integer, StopBits As IO.Ports.StopBits, Parity As IO.Ports.Parity, Paketlaenge As Integer, RequestIntervall As Short, Adressen As SortedList(Of Byte, Integer))
        
        iBaudRate = Baudrate
        iDataBits = DataBits
        iStopBits = StopBits
        iParity = Parity
        iPaketlaenge = Paketlaenge
        iRequestInterval = RequestIntervall

        RequestTimer = New CorrectedTimer
        RequestTimer.Interval = iRequestInterval

        iAdressListe = Adressen
        iToggleAdrList = New Dictionary(Of Integer, Byte)
        AnzahlAdressen = Adressen.Count
        AdressCounterToggle = 1

        SetComPort(ComPort)
        ZCom = New Dictionary(Of Byte, ComCounter)
        Dim Counter As Integer = 0

        ' Positions follow the SortedList key order. For example, addresses A2, A0 and A1 passed
        ' in any order are polled A0, A1, A2.
        For Each Key As Byte In iAdressListe.Keys
            ZCom.Add(Key, New ComCounter)
            iToggleAdrList.Add(Counter, Key)
            Counter += 1
        Next
        ReDim LastDataBytes(iPaketlaenge - 1)
    End Sub
    Public Property RequestInterval() As Short
        Get
            Return iRequestInterval
        End Get
        Set(ByVal iValue As Short)
            ' Accepts 11 to 10000. Any other value shows a message and leaves both the field and
            ' the timer interval unchanged.
            If iValue > 10 AndAlso iValue <= 10000 Then
                iRequestInterval = iValue
                RequestTimer.Interval = iRequestInterval
            Else
                If LanguageUS = False Then
                    Windows.Forms.MessageBox.Show("Das Requestintervall muß zwischen 10 und 10000 liegen", "Requestintervall einstellen", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
                Else
                    Windows.Forms.MessageBox.Show("The request interval must be between 10 and 10000", "Set request interval", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
                End If
                
            End If
        End Set
    End Property
    Public Property Adressen() As SortedList(Of Byte, Integer)
        Get
            Return iAdressListe
        End Get
        Set(ByVal value As SortedList(Of Byte, Integer))
            Windows.Forms.MessageBox.Show("Prüfung der Adressen fehlt noch!")
            iAdressListe = value
            AnzahlAdressen = iAdressListe.Count
            ' Counters and toggle indices follow the new addresses, as in the constructor.
            ZCom = New Dictionary(Of Byte, ComCounter)
            iToggleAdrList = New Dictionary(Of Integer, Byte)
            For Each Key As Byte In iAdressListe.Keys
                ZCom.Add(Key, New ComCounter)
                iToggleAdrList.Add(iToggleAdrList.Count, Key)
            Next
            ' Restarts polling at the first address, so the position can never point past a new,
            ' shorter list.
            AdressCounterToggle = 1
        End Set
    End Property

    Public Property Paketlaenge() As Integer
        Get
            Return iPaketlaenge
        End Get
        Set(ByVal iValue As Integer)
            ' Accepts 2 to 499. Resizing LastDataBytes keeps it one packet long for the
            ' single-address substitute packets.
            If iValue >= 2 AndAlso iValue < 500 Then
                iPaketlaenge = iValue
                ReDim LastDataBytes(iPaketlaenge - 1)
            Else
                If LanguageUS = False Then
                    Windows.Forms.MessageBox.Show("Die Paketlänge muss zwischen 2 und 500 liegen!", "Paketlänge einstellen", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
                Else
                    Windows.Forms.MessageBox.Show("The packet length must be between 2 and 500!", "Set the package length", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
                End If
               
            End If
        End Set
    End Property

    Public ReadOnly Property ComPort() As String
        Get
            Return iComPort
        End Get
    End Property
    Public Property ViewCounter As Boolean
        Get
            Return iViewCounter
        End Get
        Set(ByVal value As Boolean)
            iViewCounter = value
        End Set
    End Property


    Public Property TransmitComData As Boolean
        Get
            Return iTransmitComData
        End Get
        Set(ByVal value As Boolean)
            iTransmitComData = value
        End Set
    End Property


    Public ReadOnly Property ComStatusOK As Boolean
        Get
            Return ComPortOK
        End Get
    End Property

    ''' <summary>
    ''' If Close throws, the steps after it are skipped: the timer stays enabled, ComPortOK keeps
    ''' its value, and only a message is shown. Errors from Dispose are ignored.
    ''' </summary>
    Public Sub CloseComPort()
        Try
            myComPort.Close()
            RequestTimer.Enabled = False
            ComPortOK = False

            Try
                myComPort.Dispose()
            Catch ex As Exception

            End Try

        Catch ex As Exception
            If TypeOf (ex) Is IO.IOException Then
                If LanguageUS = False Then
                    Windows.Forms.MessageBox.Show("Der Zugriff auf den Com-Port wurde verweigert", "Com-Port schliessen", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
                Else
                    Windows.Forms.MessageBox.Show("Access to the com port was denied", "Close Com-Port", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
                End If
                
            Else
                If LanguageUS = False Then
                    Windows.Forms.MessageBox.Show("Fehler beim Schliessen des Com-Ports", "Com-Port schliessen", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
                Else
                    Windows.Forms.MessageBox.Show("Error close Com-Port", "Close Com-Port", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
                End If
                
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Only enables polling; the port must already be open through OpenComPort, or each tick finds
    ''' ComPortOK False and sends nothing. Counters and the outstanding-request count start from
    ''' zero.
    ''' </summary>
    Public Sub StartCommunication()
        RequestTimer.Enabled = True
        ResetZaehlwerte()
        AdressCounterToggle = 1
        OpenRequest = 0
    End Sub

    ''' <summary>
    ''' The timer is disabled only while ComPortOK is True. OpenRequest is cleared in either case.
    ''' </summary>
    Public Sub StopCommunication()
        If ComPortOK Then
            RequestTimer.Enabled = False
        End If
        OpenRequest = 0
    End Sub

    ''' <summary>
    ''' Zeroes every counter of every polled address, including Fehlerzaehler, so the count toward
    ''' the 25-request disconnect starts over.
    ''' </summary>
    Public Sub ResetZaehlwerte()


        For Each Key As Byte In iAdressListe.Keys
            ZCom(Key).empfangeneDatenpakete = 0
            ZCom(Key).empfangenOK = 0
            ZCom(Key).FehlerAdresse = 0
            ZCom(Key).FehlerDatenlaenge = 0
            ZCom(Key).fehlerhafteCRC8 = 0
            ZCom(Key).gesendeteDatenanforderungen = 0
            ZCom(Key).ohneAntwort = 0
            ZCom(Key).Fehlerzaehler = 0
        Next


    End Sub
    Public Function OpenComPort() As Boolean
        Try
            ' If SetComPort found no matching port, myComPort is Nothing here. The resulting
            ' NullReferenceException lands in the general branch below, which returns False.
            Debug.WriteLine(Now() & vbTab & "! OpenComPort to VCV " & myComPort.PortName & vbTab & myComPort.BaudRate)
            myComPort.Open()
            ComPortOK = True
            Return True

        Catch ex As Exception
            ' A denied access is reported without the exception text, while every other failure
            ' includes it. Both cases return False with ComPortOK False.
            If TypeOf (ex) Is UnauthorizedAccessException Then
                If LanguageUS = False Then
                    Windows.Forms.MessageBox.Show("Der Zugriff auf den Com-Port wurde verweigert", "Com-Port öffnen", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
                Else
                    Windows.Forms.MessageBox.Show("Access to the com port was denied", "Open Com-Port", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
                End If
                
                Debug.WriteLine(Now & vbTab & "Der Zugriff auf den Com-Port wurde verweigert" & vbTab & "Com-Port öffnen VCV" & ex.Message)
                ComPortOK = False
                Return False
            Else
                If LanguageUS = False Then
                    Windows.Forms.MessageBox.Show("Fehler beim Öffnen des Com-Ports" & vbNewLine & ex.Message, "Com-Port öffnen", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
                Else
                    Windows.Forms.MessageBox.Show("Error while opening com-port" & vbNewLine & ex.Message, "Open Com-Port", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
                End If
               
                Debug.WriteLine(Now() & vbTab & "Fehler beim Öffnen des Com-Ports" & vbTab & "Com-Port öffnen VCV" & ex.Message)
                ComPortOK = False
                Return False
            End If

        End Try
    End Function

    ''' <summary>
    ''' Creates the SerialPort only when PortName equals a name the system reports. Otherwise a
    ''' message is shown and myComPort and iComPort keep their previous values.
    ''' </summary>
    Private Sub SetComPort(ByVal PortName As String)

        Dim ComPorts() As String = IO.Ports.SerialPort.GetPortNames

        If ComPorts.Length = 0 Then
            If LanguageUS = False Then
                Windows.Forms.MessageBox.Show("kein verfügbarer Com-Port gefunden!", "Kommunikations-Port einstellen", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
            Else
                Windows.Forms.MessageBox.Show("no available com port found!", "Set communication port", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
            End If
            
            Exit Sub
        End If

        For Each ComPort As String In ComPorts
            If ComPort = PortName Then
                iComPort = PortName

                myComPort = New IO.Ports.SerialPort(iComPort)
                With myComPort
                    .BaudRate = iBaudRate
                    .DataBits = iDataBits
                    .StopBits = iStopBits
                    .Parity = iParity
                    .ReceivedBytesThreshold = 1
                End With

                Exit Sub
            End If
        Next

        If LanguageUS = False Then
            Windows.Forms.MessageBox.Show("angegebender Com-Port " & PortName & " ist auf diesem Rechner nicht vorhanden!", "Kommunikations-Port einstellen", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
        Else
            Windows.Forms.MessageBox.Show("specified Com-Port " & PortName & " is not available on this computer!", "Set communication port", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
        End If
        

    End Sub

    ''' <summary>
    ''' Polls in a round robin. With three addresses the position runs 1, 2, 3, 1, so requests go to
    ''' iToggleAdrList(0), (1), (2), then (0) again.
    ''' </summary>
    Private Sub RequestTimer_Tick() Handles RequestTimer.Tick
        SendRequest(iToggleAdrList(AdressCounterToggle - 1))
        If AdressCounterToggle >= AnzahlAdressen Then
            AdressCounterToggle = 1
        Else
            AdressCounterToggle += 1
        End If
    End Sub

    Private Sub SendRequest(ByVal Adresse As Byte)
        Dim ByteArray() As Byte
        If ComPortOK Then
            If myComPort.IsOpen Then
                Try 'we need to use a Try/Catch in case the cable gets unplugged from Com1
                    ' The request frame is the address, a zero byte, and the CRC8 of those two
                    ' bytes.
                    ReDim ByteArray(2)
                    ByteArray(0) = Adresse
                    ByteArray(1) = 0
                    ByteArray(2) = CRC8(ByteArray, 2)

                    myComPort.Write(ByteArray, 0, 3)
                    ' Fehlerzaehler rises with every request and is zeroed only by an accepted
                    ' reply, so it counts consecutive unanswered requests.
                    ZCom(Adresse).gesendeteDatenanforderungen += 1
                    ZCom(Adresse).Fehlerzaehler += 1
                    OpenRequest += 1
                    ' CheckData runs immediately after the write, so it only sees bytes that have
                    ' already arrived. A reply that arrives later is read on a following tick.
                    CheckData()

                    ' ohneAntwort is recomputed for all addresses as sent minus received. For
                    ' example, 40 sent and 37 received gives 3.
                    For Each Key As Byte In iAdressListe.Keys
                        ZCom(Key).ohneAntwort = ZCom(Key).gesendeteDatenanforderungen - ZCom(Key).empfangeneDatenpakete
                    Next

                    ChangeCouner()

                Catch ex As Exception
                    RequestTimer.Enabled = False
                    ComPortOK = False

                    Try
                        myComPort.Dispose()
                    Catch ex1 As Exception

                    End Try
                    If LanguageUS = False Then
                        Windows.Forms.MessageBox.Show("Die Verbindung zum Com-Port ist gestört " & vbNewLine & ex.Message, "serielle Verbindung", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
                    Else
                        Windows.Forms.MessageBox.Show("The connection to the com port is disturbed " & vbNewLine & ex.Message, "serial connection", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
                    End If
                   
                    RaiseEvent ComPortFault(Me)
                    GC.Collect()
                    Exit Sub
                End Try
            Else
                ' The port was found closed: the flag is cleared, but the 25-request check below
                ' still runs for this address.
                ComPortOK = False
            End If
       
            ' 25 consecutive requests to one address without an accepted reply close the port and
            ' raise ComPortFault.
            If ZCom(Adresse).Fehlerzaehler >= 25 Then
                CloseComPort()
                ComPortOK = False
                If LanguageUS = False Then
                    Windows.Forms.MessageBox.Show("Das Modul mit der Adresse " & Adresse.ToString & " antwortet nicht" & vbCrLf & "Die Verbindung wird getrennt!", "serielle Verbindung", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
                Else
                    Windows.Forms.MessageBox.Show("The module with the address " & Adresse.ToString & " does not answer" & vbCrLf & "The connection will be closed!", "serial connection", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
                End If
               

                RaiseEvent ComPortFault(Me)

            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads every waiting byte and treats the buffer as whole packets from one address. A buffer
    ''' whose first byte is not a polled address, or whose length is not a multiple of iPaketlaenge,
    ''' is discarded and counted against every address. For example, with iPaketlaenge 103, 206
    ''' bytes are two packets, while 150 bytes are discarded.
    ''' </summary>
    Private Sub CheckData()

        Dim iReadByte As Short, AnzahlbytesimBuffer As Short
        Dim iErempfangen(iPaketlaenge - 1) As Byte
        Dim Data() As Byte

        If Not myComPort.IsOpen Then
            ComPortOK = False
        ElseIf ComPortOK Then

            AnzahlbytesimBuffer = myComPort.BytesToRead() 'dieBuffereigenschaftderSenderübergeben

            ' With no bytes waiting this yields an empty array. It is never indexed, because of
            ' the count check that follows.
            ReDim Data(AnzahlbytesimBuffer - 1)

            If AnzahlbytesimBuffer <> 0 Then
                For iReadByte = 0 To AnzahlbytesimBuffer - 1
                    If myComPort.IsOpen Then
                        Data(iReadByte) = myComPort.ReadByte

                    Else
                        ComPortOK = False
                        Exit Sub
                    End If

                Next

                ' Adressenliste prüfen


                If Not iAdressListe.ContainsKey(Data(0)) Then
                    For Each Key As Byte In iAdressListe.Keys
                        ZCom(Key).FehlerAdresse += 1
                    Next
                    Exit Sub
                End If

                If AnzahlbytesimBuffer Mod iPaketlaenge <> 0 Then
                    For Each Key As Byte In iAdressListe.Keys
                        ZCom(Key).FehlerDatenlaenge += 1
                    Next
                    Exit Sub
                End If

                'alles OK
                ZCom(Data(0)).Fehlerzaehler = 0


                ' In single-address mode, when three or more requests are outstanding, the last
                ' good packet is raised once per missing reply. The loop bound is fixed on entry:
                ' with OpenRequest 5 and one packet received, it runs 4 times and leaves 1, which
                ' the packet count then brings to 0.
                If iAdressListe.Count = 1 AndAlso OpenRequest >= 3 Then
                    For iReadByte = 1 To (OpenRequest - (AnzahlbytesimBuffer / iPaketlaenge))
                        OpenRequest -= 1
                        If iTransmitComData Then
                            RaiseEvent DataReceived(Me, LastDataBytes)
                        End If
                    Next
                End If
               
                ' OpenRequest holds requests sent minus packets received. The division is whole
                ' here because the length check has passed.
                OpenRequest = OpenRequest - (AnzahlbytesimBuffer / iPaketlaenge)

                For iReadByte = 1 To (AnzahlbytesimBuffer / iPaketlaenge)
                    ' StartByte is one-based. For packet k of length L, the CRC covers L-1 bytes
                    ' starting at the address byte and is compared with the packet's last byte.
                    ' For L=103 and k=2, that is indexes 103 to 204 checked against Data(205).
                    If (CRC8(Data, (1 + (iReadByte - 1) * iPaketlaenge), iPaketlaenge - 1) = Data(iPaketlaenge - 1 + (iReadByte - 1) * iPaketlaenge)) Then
                       
                        ' Every packet in the buffer is counted under the first packet's address,
                        ' Data(0).
                        ZCom(Data(0)).empfangeneDatenpakete += 1
                        ZCom(Data(0)).empfangenOK += 1
                        ' iErempfangen is one array reused for every packet in this call. A
                        ' DataReceived handler that keeps it must copy it before the next packet
                        ' overwrites it.
                        Array.ConstrainedCopy(Data, (iReadByte - 1) * Paketlaenge, iErempfangen, 0, iPaketlaenge)

                        If iTransmitComData Then
                            RaiseEvent DataReceived(Me, iErempfangen)
                        End If
                        If iAdressListe.Count = 1 Then
                            Array.Copy(iErempfangen, LastDataBytes, iPaketlaenge)
                            ' The kept copy has its address byte set to 0, so the substitute
                            ' packets raised in single-address mode differ from real replies in
                            ' their first byte.
                            LastDataBytes(0) = 0
                        End If
                    Else
                        ZCom(Data(0)).fehlerhafteCRC8 += 1
                    End If
                Next
            End If


            ' This check runs even when nothing arrived. In single-address mode, each tick without
            ' a reply raises one substitute once three requests are outstanding, which holds
            ' OpenRequest at 2 after each check.
            If iAdressListe.Count = 1 AndAlso OpenRequest >= 3 Then
                OpenRequest -= 1
                If iTransmitComData Then
                    RaiseEvent DataReceived(Me, LastDataBytes)
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Computes a bitwise CRC8 over the whole array, least-significant bit first. For each bit the
    ''' remainder shifts right and is XORed with &amp;H8C when the low bit of data XOR remainder is
    ''' 1. It starts at 0 and applies no final XOR.
    ''' </summary>
    Private Function CRC8(ByVal Data() As Byte) As Byte
        Dim iByte As Short
        Dim i, Divident As Byte
        CRC8 = 0
        For iByte = 0 To Data.GetUpperBound(0)
            Divident = Data(iByte)
            For i = 0 To 7
                Dim Bit1 As Byte = (1 And (Divident Xor CRC8))
                CRC8 = (CRC8 \ 2) And &HFF
                Divident = (Divident \ 2) And &HFF
                If Bit1 Then
                    CRC8 = CRC8 Xor &H8C
                End If
            Next
        Next
    End Function
    ''' <summary>
    ''' Computes the same CRC over the first ByteAnzahl bytes. If ByteAnzahl exceeds the array
    ''' length, a message is shown and the function returns 0.
    ''' </summary>
    Private Function CRC8(ByVal Data() As Byte, ByVal ByteAnzahl As Short) As Byte
        Dim iByte As Short
        Dim i, Divident, ret As Byte
        Dim Bit1 As Byte

        Dim max As Short = Data.GetUpperBound(0) + 1

        ret = 0

        If ByteAnzahl <= max Then
            For iByte = 0 To ByteAnzahl - 1
                Divident = Data(iByte)
                For i = 0 To 7
                    Bit1 = (1 And (Divident Xor ret))
                    ret = (ret \ 2) And 255
                    Divident = (Divident \ 2) And 255
                    If Bit1 Then
                        ret = ret Xor &H8C
                    End If
                Next i
            Next iByte
            CRC8 = ret
        Else
            If LanguageUS = False Then
                Windows.Forms.MessageBox.Show("Die angegebene Byteanzahl ist größer als die übergebene Menge an Bytes", "CRC8-Check", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
            Else
                Windows.Forms.MessageBox.Show("The specified number of bytes is greater than the transferred amount of bytes", "CRC8-Check", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
            End If
            
        End If


    End Function
    ''' <summary>
    ''' Computes the same CRC over ByteAnzahl bytes starting at the one-based position StartByte. If
    ''' the range runs past the array end, a message is shown and 0 is returned.
    ''' </summary>
    Private Function CRC8(ByVal Data() As Byte, ByVal StartByte As Short, ByVal ByteAnzahl As Short) As Byte
        Dim iByte As Short
        Dim i, Divident, ret As Byte
        Dim Bit1 As Byte

        Dim max As Short = Data.GetUpperBound(0) + 1

        ret = 0

        If ByteAnzahl + StartByte - 1 <= max Then
            For iByte = StartByte - 1 To StartByte - 1 + ByteAnzahl - 1
                Divident = Data(iByte)
                For i = 0 To 7
                    Bit1 = (1 And (Divident Xor ret))
                    ret = (ret \ 2) And 255
                    Divident = (Divident \ 2) And 255
                    If Bit1 Then
                        ret = ret Xor &H8C
                    End If
                Next i
            Next iByte
            CRC8 = ret
        Else
            If LanguageUS = False Then
                Windows.Forms.MessageBox.Show("Die angegebene Byteanzahl ist größer als die übergebene Menge an Bytes", "CRC8-Check", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
            Else
                Windows.Forms.MessageBox.Show("The specified number of bytes is greater than the transferred amount of bytes", "CRC8-Check", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
            End If
           
        End If


    End Function
    ''' <summary>
    ''' Writes two uppercase hex digits per byte, separated by single spaces, into a preallocated
    ''' string of 3*(n-1)+2 characters. For example, {&amp;H0A, &amp;HFF} gives "0A FF".
    ''' </summary>
    Private Function ByteArrayToHexStr(ByVal ByteArray() As Byte) As String
        Dim iByte As Integer
        Dim resptr As Double
        ByteArrayToHexStr = Space(((UBound(ByteArray) - LBound(ByteArray)) * 3) + 2)
        resptr = 1
        For iByte = LBound(ByteArray) To UBound(ByteArray)
            Mid(ByteArrayToHexStr, resptr, 2) = Right("00" & Hex(ByteArray(iByte)), 2)
            resptr = resptr + 3
        Next
    End Function
    ''' <summary>
    ''' Returns Laenge+1 bytes: the address at index 0, zeros after it, and at index Laenge the CRC8
    ''' of the first Laenge-1 bytes. For example, Laenge 3 gives four bytes, with the CRC of bytes 0
    ''' and 1 in byte 3.
    ''' </summary>
    Private Function CreateEmptyDataBytes(ByVal Adresse As Byte, ByVal Laenge As Integer) As Byte()
        Dim inarray() As Byte
        ReDim inarray(Laenge)
        inarray(0) = Adresse
        inarray(Laenge) = CRC8(inarray, Laenge - 1)
        Return inarray
    End Function
    ''' <summary>
    ''' Only logs modem-line changes; polling is not affected.
    ''' </summary>
    Private Sub myComPort_PinChanged(sender As Object, e As IO.Ports.SerialPinChangedEventArgs) Handles myComPort.PinChanged
        Select Case e.EventType
            Case IO.Ports.SerialPinChange.Break
                Debug.WriteLine(Now() & " Break-Signal erkannt")
            Case IO.Ports.SerialPinChange.CDChanged
                Debug.WriteLine(Now() & " Carrier Detect-Signal hat sich geändert")
            Case IO.Ports.SerialPinChange.CtsChanged
                Debug.WriteLine(Now() & " Clear to Send-Signal hat sich geändert")
            Case IO.Ports.SerialPinChange.DsrChanged
                Debug.WriteLine(Now() & " Data Set Ready-Signal hat sich geändert")
            Case IO.Ports.SerialPinChange.Ring
                Debug.WriteLine(Now() & " Ringindikator wurde erkannt")
        End Select
    End Sub

    ''' <summary>
    ''' Any reported line error stops polling and clears ComPortOK. The port is not closed here and
    ''' no ComPortFault is raised.
    ''' </summary>
    Private Sub myComPort_ErrorReceived(sender As Object, e As IO.Ports.SerialErrorReceivedEventArgs) Handles myComPort.ErrorReceived
        Select Case e.EventType
            Case IO.Ports.SerialError.Frame
                Debug.WriteLine(Now() & " Rahmenfehler wurde erkannt")
            Case IO.Ports.SerialError.Overrun
                Debug.WriteLine(Now() & " Zeichenpufferüberlauf wurde erkannt")
            Case IO.Ports.SerialError.RXOver
                Debug.WriteLine(Now() & " Eingabepufferüberlauf ist aufgetreten")
            Case IO.Ports.SerialError.RXParity
                Debug.WriteLine(Now() & " Paritätsfehler ist aufgetreten")
            Case IO.Ports.SerialError.TXFull
                Debug.WriteLine(Now() & " Ausgabepuffers Overflow")
        End Select
        RequestTimer.Enabled = False
        ComPortOK = False

        If LanguageUS = False Then
            Windows.Forms.MessageBox.Show("Die Verbindung zum Com-Port ist gestört ", "serielle Verbindung", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        Else
            Windows.Forms.MessageBox.Show("The connection to the com port is disturbed ", "serial connection", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End If
        
    End Sub

    ''' <summary>
    ''' Raised after a write failure, or after 25 unanswered requests to one address.
    ''' </summary>
    Public Event ComPortFault(ByVal sender As Object)
    ''' <summary>
    ''' Passes the live counter dictionary, not a copy. It is raised after each request, but only
    ''' while ViewCounter is True.
    ''' </summary>
    Public Event CounterChanged(ByVal sender As Object, ByVal Zaehler As Dictionary(Of Byte, ComCounter))
    ''' <summary>
    ''' Carries one packet of iPaketlaenge bytes, address byte included. It is raised only while
    ''' TransmitComData is True.
    ''' </summary>
    Public Event DataReceived(ByVal sender As Object, ByVal Data As Byte())

    Private iViewCounter As Boolean
    Private Sub ChangeCouner()
        If iViewCounter Then
            RaiseEvent CounterChanged(Me, ZCom)
        End If

    End Sub

    Public Property LanguageUS As Boolean
    ''' <summary>
    ''' Requests sent minus packets received since the last StartCommunication or StopCommunication.
    ''' </summary>
    Private OpenRequest As Integer
    ''' <summary>
    ''' In single-address mode, holds the last good packet with its first byte zeroed. The
    ''' constructors and the Paketlaenge setter resize it to iPaketlaenge.
    ''' </summary>
    Private LastDataBytes(121) As Byte

End Class
