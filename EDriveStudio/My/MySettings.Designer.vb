Option Strict On
Option Explicit On


Namespace My
    
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "17.14.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)
        
#Region "Funktion zum automatischen Speichern von My.Settings"
#If _MyType = "WindowsForms" Then
    Private Shared addedHandler As Boolean

    Private Shared addedHandlerLockObject As New Object

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
        If My.Application.SaveMySettingsOnExit Then
            My.Settings.Save()
        End If
    End Sub
#End If
#End Region
        
        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                
#If _MyType = "WindowsForms" Then
               If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
#End If
                Return defaultInstance
            End Get
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property PortName() As String
            Get
                Return CType(Me("PortName"),String)
            End Get
            Set
                Me("PortName") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Paritaet() As Integer
            Get
                Return CType(Me("Paritaet"),Integer)
            End Get
            Set
                Me("Paritaet") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Stopbits() As Integer
            Get
                Return CType(Me("Stopbits"),Integer)
            End Get
            Set
                Me("Stopbits") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Datenbits() As Integer
            Get
                Return CType(Me("Datenbits"),Integer)
            End Get
            Set
                Me("Datenbits") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Baudrate() As Integer
            Get
                Return CType(Me("Baudrate"),Integer)
            End Get
            Set
                Me("Baudrate") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MaxComGapFault() As UInteger
            Get
                Return CType(Me("MaxComGapFault"),UInteger)
            End Get
            Set
                Me("MaxComGapFault") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property LanguageStr() As String
            Get
                Return CType(Me("LanguageStr"),String)
            End Get
            Set
                Me("LanguageStr") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property kt() As Double
            Get
                Return CType(Me("kt"),Double)
            End Get
            Set
                Me("kt") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Liste() As Global.System.Collections.ArrayList
            Get
                Return CType(Me("Liste"),Global.System.Collections.ArrayList)
            End Get
            Set
                Me("Liste") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property PortName2() As String
            Get
                Return CType(Me("PortName2"),String)
            End Get
            Set
                Me("PortName2") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Paritaet2() As Integer
            Get
                Return CType(Me("Paritaet2"),Integer)
            End Get
            Set
                Me("Paritaet2") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Stopbits2() As Integer
            Get
                Return CType(Me("Stopbits2"),Integer)
            End Get
            Set
                Me("Stopbits2") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Datenbits2() As Integer
            Get
                Return CType(Me("Datenbits2"),Integer)
            End Get
            Set
                Me("Datenbits2") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Baudrate2() As Integer
            Get
                Return CType(Me("Baudrate2"),Integer)
            End Get
            Set
                Me("Baudrate2") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DualChannel() As Boolean
            Get
                Return CType(Me("DualChannel"),Boolean)
            End Get
            Set
                Me("DualChannel") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property AccuCurrentMin() As Integer
            Get
                Return CType(Me("AccuCurrentMin"),Integer)
            End Get
            Set
                Me("AccuCurrentMin") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property AccuCurrentMax() As Integer
            Get
                Return CType(Me("AccuCurrentMax"),Integer)
            End Get
            Set
                Me("AccuCurrentMax") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MotorCurrentMin() As Integer
            Get
                Return CType(Me("MotorCurrentMin"),Integer)
            End Get
            Set
                Me("MotorCurrentMin") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MotorCurrentMax() As Integer
            Get
                Return CType(Me("MotorCurrentMax"),Integer)
            End Get
            Set
                Me("MotorCurrentMax") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TorqueMin() As Integer
            Get
                Return CType(Me("TorqueMin"),Integer)
            End Get
            Set
                Me("TorqueMin") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TorqueMax() As Integer
            Get
                Return CType(Me("TorqueMax"),Integer)
            End Get
            Set
                Me("TorqueMax") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PowerMin() As Integer
            Get
                Return CType(Me("PowerMin"),Integer)
            End Get
            Set
                Me("PowerMin") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PowerMax() As Integer
            Get
                Return CType(Me("PowerMax"),Integer)
            End Get
            Set
                Me("PowerMax") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SpeedMin() As Integer
            Get
                Return CType(Me("SpeedMin"),Integer)
            End Get
            Set
                Me("SpeedMin") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SpeedMax() As Integer
            Get
                Return CType(Me("SpeedMax"),Integer)
            End Get
            Set
                Me("SpeedMax") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property FastIntervall() As Integer
            Get
                Return CType(Me("FastIntervall"),Integer)
            End Get
            Set
                Me("FastIntervall") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SlowRate() As Integer
            Get
                Return CType(Me("SlowRate"),Integer)
            End Get
            Set
                Me("SlowRate") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SerialMonitorCom() As Global.Shared.Model.ComSettings
            Get
                Return CType(Me("SerialMonitorCom"),Global.Shared.Model.ComSettings)
            End Get
            Set
                Me("SerialMonitorCom") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property RecordingInterval() As Integer
            Get
                Return CType(Me("RecordingInterval"),Integer)
            End Get
            Set
                Me("RecordingInterval") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TsOffset() As Integer
            Get
                Return CType(Me("TsOffset"),Integer)
            End Get
            Set
                Me("TsOffset") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TsFactor() As Double
            Get
                Return CType(Me("TsFactor"),Double)
            End Get
            Set
                Me("TsFactor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property TsUnit() As String
            Get
                Return CType(Me("TsUnit"),String)
            End Get
            Set
                Me("TsUnit") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property AdiNenndrehzahl() As Double
            Get
                Return CType(Me("AdiNenndrehzahl"),Double)
            End Get
            Set
                Me("AdiNenndrehzahl") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property AdiExponent() As Double
            Get
                Return CType(Me("AdiExponent"),Double)
            End Get
            Set
                Me("AdiExponent") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property AdiOffset() As Double
            Get
                Return CType(Me("AdiOffset"),Double)
            End Get
            Set
                Me("AdiOffset") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MeppDivisor() As UInteger
            Get
                Return CType(Me("MeppDivisor"),UInteger)
            End Get
            Set
                Me("MeppDivisor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MeppMin() As UInteger
            Get
                Return CType(Me("MeppMin"),UInteger)
            End Get
            Set
                Me("MeppMin") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MeppMax() As UInteger
            Get
                Return CType(Me("MeppMax"),UInteger)
            End Get
            Set
                Me("MeppMax") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property EffFilter() As Integer
            Get
                Return CType(Me("EffFilter"),Integer)
            End Get
            Set
                Me("EffFilter") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property EnableEfficiency() As Boolean
            Get
                Return CType(Me("EnableEfficiency"),Boolean)
            End Get
            Set
                Me("EnableEfficiency") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property TorqueSelect() As String
            Get
                Return CType(Me("TorqueSelect"),String)
            End Get
            Set
                Me("TorqueSelect") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property AdiSequenceMode() As Global.Shared.Model.AdiSequenceMode
            Get
                Return CType(Me("AdiSequenceMode"),Global.Shared.Model.AdiSequenceMode)
            End Get
            Set
                Me("AdiSequenceMode") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property NrOfAdiSequenceCycles() As Integer
            Get
                Return CType(Me("NrOfAdiSequenceCycles"),Integer)
            End Get
            Set
                Me("NrOfAdiSequenceCycles") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My
    
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Module MySettingsProperty
        
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As My.MySettings
            Get
                Return My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
