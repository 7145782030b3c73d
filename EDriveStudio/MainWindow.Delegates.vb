' Declares the delegate signatures, the trace-type enumeration and a nested drive index for the
' MainWindow form as one part of its partial class. It holds no state and runs no logic.
Imports System.IO.Ports
Imports System.Net.Mail
Imports Portable.Licensing
Imports Portable.Licensing.Validation
Imports BmsTrace
Imports [Shared]
Imports MotorController


Partial Public Class MainWindow
    Inherits System.Windows.Forms.Form

    Public Delegate Sub ResetView()

    Public Delegate Sub UpdateTraceControlCallback()
    ''' <summary>
    ''' Only this delegate and BShowViewMsg take a parameter; every other delegate declared here is
    ''' a parameterless Sub.
    ''' </summary>
    Public Delegate Sub ShowErrorMessage(ByVal ex As Exception)
    Public Delegate Sub ViewDataCallback()

    ''' <summary>
    ''' The values are explicit, so NoTrace, being 0, is what an unassigned field of this type
    ''' holds.
    ''' </summary>
    Public Enum TraceTypes
        NoTrace = 0
        [ADI] = 1
        [BMS] = 2
    End Enum

    ''' <summary>
    ''' The drive whose channel CalcEfficiencyValues reads: the index into AdiTraceData.GetData.
    ''' </summary>
    Private Class Converter
        Public Enum DriveId
            Motor1 = 0
            Motor2 = 1
        End Enum
    End Class

    Public Delegate Sub BNoSerial()
    Public Delegate Sub BComClosed()
    Public Delegate Sub BShowViewData()
    Public Delegate Sub BResetView()
    Public Delegate Sub BComPortStatusChanged()
    Public Delegate Sub AutoTraceStopDelegate()
    Public Delegate Sub AllParaRequestedDelegate()
    Public Delegate Sub BShowViewMsg(Text As String)

#Region "AdiConnection"
    Public Delegate Sub AdiShowViewData()
    Public Delegate Sub AdiShowViewData2()
    Public Delegate Sub AdiUpdateRemainingTime()
    Public Delegate Sub AdiUpdateCycles()
    Public Delegate Sub AdiStop()


#End Region


End Class
