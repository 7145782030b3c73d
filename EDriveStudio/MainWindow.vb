' Partial Windows Forms main window that holds the application's shared state: trace recording and
' playback flags, the BMS and ADI communication data, the serial monitor settings, pipe server and
' client handles, CSV export buffers and ADI sequence control values. Fields ending in 2 repeat
' the unsuffixed ones field by field. The designer-generated controls are declared alongside this
' state. Three user32 functions are imported to read and set scroll bar positions and to send
' window messages.
Imports System.Net.Sockets
Imports System.Text
Imports [Shared].Helper
Imports [Shared].Model
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.ComponentModel
Imports System.IO
Imports System.Threading
Imports System.IO.Ports
Imports BmsTrace
Imports AdiTrace
Imports MotorController
Imports Portable.Licensing
Imports System.Timers
Imports [Shared].Pipes
Imports System.Runtime.InteropServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MainWindow
	Inherits System.Windows.Forms.Form

	Private productVersion As String
	Private theArgs As String()

	'CommandLine arguments:
	Private DebugMode As Boolean
	Private DeveloperMode As Boolean
	Private DualChannel As Boolean


	''' <summary>
	''' Each trace state is its own Boolean, so any combination can be stored; none of these
	''' declarations links one flag to another.
	''' </summary>
	Private TraceActive As Boolean
	Private TraceExists As Boolean
	''' <summary>
	''' UInteger ranges from 0 to 4,294,967,295; with VB's default overflow checking, incrementing
	''' past the maximum raises an OverflowException instead of wrapping to 0.
	''' </summary>
	Private TraceCounter As UInteger
	Private TraceSaved As Boolean
	Private TracePlaying As Boolean
	Private SavedTraceName As String
	''' <summary>
	''' Until they are assigned, both timestamps hold DateTime.MinValue, so a default value cannot
	''' be told apart from a real stamp at that instant.
	''' </summary>
	Private CurrentTraceTimeStamp1 As DateTime
	Private CurrentTraceTimeStamp2 As DateTime
	Private CurrentTraceViewPosition As Integer
	Private LastTraceViewPosition As Integer
	Private ExportActive As Boolean
	Private ImportActive As Boolean

	'BmsCom:
	Private BmsComActive As Boolean
	Private BmsComLoggedIn As Boolean
	Private BmsData As BmsData
	Private NrOfCells As Integer
	Private BmsFastIntervall As Integer
	Private BmsSlowRate As Integer
	''' <summary>
	''' This parameter dialog is created once, when the form is constructed, while dlgViewBmsMsg
	''' stays Nothing until it is assigned.
	''' </summary>
	Private dlgBmsPara As New FrmBmsPara
	Private dlgViewBmsMsg As FrmViewBmsMsg
	Private AppCloseRequestBCom As Boolean
	Private BComDisconnectRequest As Boolean

	Private LanguageUS As Boolean
	Private lang As String

	'AdiCom:
	Private AdiData As AdiData
	''' <summary>
	''' These second-set fields start as Nothing, like their unsuffixed partners.
	''' </summary>
	Private AdiData2 As AdiData
	Private AddData As AdditionalData
	Private AddData2 As AdditionalData
	Private AdiGpsData As AdiGpsData
	Private AdiGpsData2 As AdiGpsData
	Private AdiComDisconnectRequest As Boolean
	Private AppCloseRequestAdiCom As Boolean
	Private kt As Double

	''' <summary>
	''' Setpoint, torque and value limits are integers, but the duration limits are Double, so a
	''' duration such as 0.5 fits while 0.05 falls below AdiDurationMin.
	''' </summary>
	Private Const AdiSetpointMin As Integer = 0
	Private Const AdiSetpointMax As Integer = 1000
	Private Const AdiTorqueMin As Integer = 0
	Private Const AdiTorqueMax As Integer = 100
	Private Const AdiDurationMin As Double = 0.1
	Private Const AdiDurationMax As Double = 1000
	Private Const AdiValueMin As Integer = 0
	Private Const AdiValueMax As Integer = 100

	Private AdiViewInProgress As Boolean
	Private CData As ControlData
	Private CData2 As ControlData

	'Adi Control:
	Private AdiSequenceActive As Boolean
	Private AdiSequenceIndex As Integer
	Private AdiMCSetpoint As Integer
	Private AdiMCTorque As Integer
	Private AdiValue1 As Integer
	Private AdiValue2 As Integer
	Private AdiValue3 As Integer
	Private AdiValue4 As Integer

	''' <summary>
	''' Each counter is unsigned and starts at 0 independently of TraceCounter.
	''' </summary>
	Private AdiTraceCounter1 As UInteger
	Private AdiTraceCounter2 As UInteger
	Private BmsTraceCounter As UInteger
	Private TraceType As TraceTypes

	Private SerialMonitor As SerialMonitor.SerialMonitorCom
	Private SerialComSettings As ComSettings
	Private SerialComActive As Boolean
	''' <summary>
	''' A delegate taking a string and a flag; invoking it while it is still Nothing throws a
	''' NullReferenceException.
	''' </summary>
	Private ReceivedString As Action(Of String, Boolean)
	Private myErrorAction As Action(Of String)
	Private serialDataAccess As DataAccess
	Private sendSerialData As SendParameterSet
	Private selectedDataSet As String
	Private serialSendInProgress As Boolean
	''' <summary>
	''' A Progress(Of Integer) captures the SynchronizationContext current at construction, so when
	''' it is built on the UI thread its reports run on that thread.
	''' </summary>
	Private progress As Progress(Of Integer)
	''' <summary>
	''' The menu receive timeout of 250 is more than three times the send-parameter timeout of 70.
	''' </summary>
	Private Const TimeOutReceivedTextMenu As Integer = 250
	Private Const TimeOutReceivedTextSendPara As Integer = 70

	'Recording Interval when log active
	Private RecordingInterval As Integer
	Private LastRecording As DateTime
	Private RecordingAdi2Request As Boolean

	'Construct moving average for calc
	Private MeanCalcEff As MovingAverage
	Private MeanCalcPf As MovingAverage
	Private MeanCalcEff2 As New MovingAverage
	Private MeanCalcPf2 As New MovingAverage

	Private WaitForFirstComData As Boolean
	Private WaitForFirstComData2 As Boolean

	Private EffValueEff As Double
	Private EffValuePf As Double
	Private EffValueMepp As Double

	Private EffValueEff2 As Double
	Private EffValuePf2 As Double
	Private EffValueMepp2 As Double

	Private AdiTestData As AdiData

	Private AutoTracePathAndFilename As String
	Private autoTraceStopRequest As Boolean
	Private autoTracePathOk As Boolean

	'ADI Squence Steuerung
	Private nrOfAdiSequenceCycles As Integer
	Private currentAdiSequenceCycle As Integer

	'Pipe Communication
	Private _isServer As Boolean
	Private _isClient As Boolean
	''' <summary>
	''' A CancellationTokenSource can be cancelled only once, and its token stays cancelled
	''' afterwards, so restarting needs a new source.
	''' </summary>
	Private _cts As CancellationTokenSource
	Private _server As PipeServer
	Private _client As PipeClient
	Private clientReady As Boolean
	Private serverReady As Boolean

	'CSV Export
	Private csvExportFileName As String
	Private startAdiSequenceEnabledValue As Boolean
	''' <summary>
	''' A StreamWriter buffers its output, so written text reaches the file only after Flush, Close
	''' or Dispose.
	''' </summary>
	Private sbAdiCSV As StringBuilder
	Private swAdiCSV As StreamWriter

	'Save and Load Adi Sequence Data
	Private SaveAdiSequenceDataFileName As String
	Private LoadAdiSequenceDataFileName As String
	''' <summary>
	''' ArrayList stores Object, so each item read back must be cast to its real type.
	''' </summary>
	Private AdiSequenceData As ArrayList

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	''' <summary>
	''' WithEvents lets Handles clauses bind to these controls, and assigning a new control moves
	''' those handlers to it automatically.
	''' </summary>
	Friend WithEvents Label30 As Label
	Friend WithEvents MD_GpsHmsl As Label
	Friend WithEvents MD_GpsLon2 As Label
	Friend WithEvents Label26 As Label
	Friend WithEvents MD_GpsLon As Label
	Friend WithEvents MD_GpsLat2 As Label
	Friend WithEvents Label22 As Label
	Friend WithEvents MD_GpsLat As Label
	Friend WithEvents MD_Acc As VisualControlls.VerticalLevel
	Friend WithEvents HilfeAnzeigenToolStripMenuItem As ToolStripMenuItem
	Friend WithEvents TraceimportierenToolStripMenuItem As ToolStripMenuItem
	Friend WithEvents cbAutoTrace As CheckBox
	Friend WithEvents tbAutoTracePathAndFilename As TextBox
	Friend WithEvents MD_TMotor1_2 As Label
	Friend WithEvents Label19 As Label
	Friend WithEvents MD_TMotor1 As Label
	Friend WithEvents MD_TMC300_2_2 As Label
	Friend WithEvents Label36 As Label
	Friend WithEvents MD_TMC300_2 As Label
	Friend WithEvents MD_TMC300_1_2 As Label
	Friend WithEvents Label39 As Label
	Friend WithEvents MD_TMC300_1 As Label
	Friend WithEvents MD_TMotorCalc_2 As Label
	Friend WithEvents Label32 As Label
	Friend WithEvents MD_TMotorCalc As Label
	Friend WithEvents MD_TMotor2_2 As Label
	Friend WithEvents Label28 As Label
	Friend WithEvents MD_TMotor2 As Label
	Friend WithEvents rbAdiSequenceModeContinous As RadioButton
	Friend WithEvents rbAdiSequenceModeCycle As RadioButton
	Friend WithEvents rbAdiSequenceModeSingle As RadioButton
	Friend WithEvents nudNrOfAdiCycles As NumericUpDown
	Friend WithEvents lblNrOfAdiCycles As Label
	Friend WithEvents btnSelectAutoTracePath As Button
	Friend WithEvents lblAdiC As Label
	Friend WithEvents lblAdiCycles As Label
	Friend WithEvents lblPipe As ToolStripStatusLabel
	Friend WithEvents IdServerConnection As VisualControlls.Indikator
	Friend WithEvents IdClientConnection As VisualControlls.Indikator
	Friend WithEvents IdClientReady As VisualControlls.Indikator
	Friend WithEvents IdServerReady As VisualControlls.Indikator
	Friend WithEvents lblAdiSequenceRunning As Label

	''' <summary>
	''' SetScrollPos moves only the scroll box of the bar chosen by nBar and returns its previous
	''' position; bRedraw set to True repaints the bar, and the window content does not scroll by
	''' itself.
	''' </summary>
	<System.Runtime.InteropServices.DllImport("user32.dll", _
		EntryPoint:="SetScrollPos", _
		CharSet:=System.Runtime.InteropServices.CharSet.Auto, _
		SetLastError:=True)> _
	Public Shared Function SetScrollPos(ByVal hWnd As Integer, ByVal nBar As Integer, ByVal nPos As Integer, ByVal bRedraw As Boolean) As Integer
	End Function
	''' <summary>
	''' SendMessage waits until the target window procedure has processed the message and returns
	''' that procedure's result, which can make the window act on a new scroll position.
	''' </summary>
	<System.Runtime.InteropServices.DllImport("user32.dll", _
		EntryPoint:="SendMessage", _
		CharSet:=System.Runtime.InteropServices.CharSet.Auto, _
		SetLastError:=True)> _
	Public Shared Function SendMessage(ByVal hWnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
	End Function

	''' <summary>
	''' ExactSpelling set to True makes the runtime look up GetScrollPos by that exact name, with no
	''' A or W suffix; the function returns the current scroll box position of the bar chosen by
	''' nBar.
	''' </summary>
	<System.Runtime.InteropServices.DllImport("user32.dll", _
		EntryPoint:="GetScrollPos", _
		ExactSpelling:=True, _
		CharSet:=System.Runtime.InteropServices.CharSet.Ansi, _
		SetLastError:=True)>
	Public Shared Function GetScrollPos(ByVal hWnd As Long, ByVal nBar As Integer) As Long
	End Function

End Class
