Imports System.Security.Cryptography


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "ADV2226 SDK"

    ''' <summary>
    ''' Types of 2226 input 
    ''' </summary>
    Public Structure input_type
        Dim desc As String
        Dim input As Integer
        Dim Pal As Boolean
        Dim bReducedClock As Boolean
        Dim bTest As Boolean
        Dim bAdapter As Boolean
        Dim Model2226S As Boolean
        Dim Model2224 As Boolean
        Dim FpgaVersion As Integer
        Dim id As Integer
    End Structure

    ''' <summary>
    ''' Settings record sent when configuring capture; the clock flag is an Integer (0 or 1) here,
    ''' unlike the Boolean in input_type.
    ''' </summary>
    Public Structure param2226_t
        Public m_vidsys As Integer              'input type for system setting
        Public m_input As Integer               'value for Multiplexer
        Public m_bReducedClock As Integer       '0 -> normal, 1 -> half pixel rate
    End Structure
#End Region

End Class
