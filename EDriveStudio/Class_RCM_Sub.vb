''' <summary>
''' Two field-only holders with no methods or checks, so callers set and read the public fields
''' directly; RCM_Data carries integer settings plus one Double, Max_climb_rate.
''' </summary>
Public Class RCM_Data
    Public CycleInterval As Integer
    Public Filtshift1 As Integer
    Public Filtshift2 As Integer
    Public Filtshift3 As Integer
    Public Vario_fifo_size As Integer
    Public Max_climb_rate As Double
    Public Kp_climbing As Integer
    Public Tn_climbing As Integer
    Public Kp_levelflight As Integer
    Public Tn_levelflight As Integer
    Public Kp_attackangle As Integer
    Public P_reserve_1 As Integer
    Public P_reserve_2 As Integer
    Public P_reserve_3 As Integer
    Public P_reserve_4 As Integer
    Public P_reserve_5 As Integer
    Public P_reserve_6 As Integer

End Class

''' <summary>
''' Holds pressure-sensor readings; every field keeps its default (zero, or Date.MinValue for
''' RTC_Zeit) until a caller assigns it.
''' </summary>
Public Class RCM_ViewData
    Public SamplingRatePressureSensor As Integer
    Public TemperaturePressureSensor As Double
    Public AbsoluteAtmosphericPressure As Double
    Public AbsoluteAltitude As Double
    Public Variometer As Double
    Public RTC_Zeit As Date

End Class
