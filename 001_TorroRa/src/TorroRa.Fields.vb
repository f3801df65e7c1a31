' Declares the form's shared fields for its other partial parts; none is initialised here, so each
' starts at its type's default of zero or Nothing.
Imports System.IO.Ports
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class TorroRa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stays Nothing until assigned, so member access before then throws NullReferenceException.
    ''' </summary>
    Dim DTKoeffTepmo As DataTable
    Dim sTemperaturaTar As Single
    Dim uiPorogFiltr As UInt32
    Dim uiDetektorTest, uiDetektorTermoTest, uiDetektorKalibrTest, uiPorogTest, uiPorogDatIinF As Integer
    Dim sObem, sUOut, sFOut As Single
    Dim iVerLoader As Integer
    Dim iVerFirmWare As Integer
    Dim iVerProtokol As Integer
    Dim iVerConfig As Integer
    ''' <summary>
    ''' Unsigned, so with overflow checks on, arithmetic that falls below zero throws
    ''' OverflowException.
    ''' </summary>
    Dim uiPeriodTemper, uiPeriodTay As UInt32

    'Required by the Windows Form Designer

End Class
