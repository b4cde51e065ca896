' Declares callback signatures on the Principal form, plus a module of public fields that any code
' in the program can read and write. The signatures carry text, a progress maximum, a parameter id
' and value, a date split into six strings, a version string, an id, and lamp settings. The fields
' hold a serial receive buffer with its count and flags, packet counters, date and parameter
' values, data tables, a graph pane and login and connection flags.
Imports System.IO.Ports

Partial Public Class Principal
    Inherits System.Windows.Forms.Form

    ' Delegate method to set text in a Textbox
    Public Delegate Sub SetTextCallback(ByVal [text] As String, ByVal [text2] As String)
    Public Delegate Sub SetProgressBarCallback(ByVal max As Integer)
    Public Delegate Sub SetParametroCallback(ByVal idParametro As String, ByVal valorParametro As String)
    Public Delegate Sub SetFechaCallback(ByVal yeard As String, ByVal month As String, ByVal day As String, ByVal hour As String, ByVal minute As String, ByVal second As String)
    Public Delegate Sub SetVSoftCallback(ByVal [text] As String)
    Public Delegate Sub SetIDTrenCallback(ByVal [text] As String)
    ''' <summary>
    ''' Takes two colours and then a configuration value for each of four lamps, in lamp order,
    ''' giving twelve arguments.
    ''' </summary>
    Public Delegate Sub SetConfigLampCallback(ByVal Color1Lamp1 As Integer, ByVal Color2Lamp1 As Integer, ByVal configLamp1 As Integer, ByVal Color1Lamp2 As Integer, ByVal Color2Lamp2 As Integer, ByVal configLamp2 As Integer, ByVal Color1Lamp3 As Integer, ByVal Color2Lamp3 As Integer, ByVal configLamp3 As Integer, ByVal Color1Lamp4 As Integer, ByVal Color2Lamp4 As Integer, ByVal configLamp4 As Integer)

End Class

Public Module Variables

    ''' <summary>
    ''' In Visual Basic the bound is the last index, so this buffer holds 513 bytes, indices 0
    ''' through 512.
    ''' </summary>
    Public RxBuffer(512) As Byte
    Public blPedirDatos As Boolean
    Public blDatosIncompletos As Boolean
    Public nombre_variable As Integer
    Public CntRxBuffer As Double

    Public PaquetesTotales As Integer
    ''' <summary>
    ''' UInt16 limits packet numbers to 0 through 65535, while PaquetesTotales is a signed Integer.
    ''' </summary>
    Public PaqueteActual As UInt16
    Public PaqueteRecivido As UInt16

    Public intYear As Integer
    Public intMonth As Integer
    Public intDay As Integer
    Public intHour As Integer
    Public intMinute As Integer
    Public intSecond As Integer
    ''' <summary>
    ''' Parameter id and value are unsigned 16-bit, ranging 0 through 65535.
    ''' </summary>
    Public intIdParametro As UInt16
    Public intValorParametro As UInt16

    Public vsoft As String

    'Crear las tablas que se necesitan para almacenar los valores obtenidos en las muestras del archivo
    Public MiTabla As New DataTable("MyTable")
    ''' <summary>
    ''' This is a separate DataTable instance from MiTabla, though both have the same table name.
    ''' </summary>
    Public MiTablaTemp As New DataTable("MyTable")
    Public myPane As New ZedGraph.GraphPane()
    Public Logeado As Boolean
    Public Logeado2 As Boolean
    Public Conectado As Boolean

End Module
