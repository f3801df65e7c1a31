' Holds the form's state as fields: integer settings grouped by the suffixes F1, RS_H10, RS_H20
' and CAN, byte buffers, and integer counters and indices. The constructor only builds the
' designer controls.
Imports System.IO.Ports

Partial Public Class TorroRa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each suffix group sets four integers in the same order: hardware, firmware, protocol,
    ''' config.
    ''' </summary>
    Dim iVerHard_F1 As Integer = 1
    Dim iVerFirmWare_F1 As Integer = 8
    Dim iVerProtokol_F1 As Integer = 2
    Dim iVerConfig_F1 As Integer = 2

    Dim iVerHard_RS_H10 As Integer = 1
    Dim iVerFirmWare_RS_H10 As Integer = 9
    Dim iVerProtokol_RS_H10 As Integer = 2
    Dim iVerConfig_RS_H10 As Integer = 2

    Dim iVerHard_RS_H20 As Integer = 10
    Dim iVerFirmWare_RS_H20 As Integer = 1
    Dim iVerProtokol_RS_H20 As Integer = 0
    Dim iVerConfig_RS_H20 As Integer = 0

    Dim iVerHard_CAN As Integer = 10
    Dim iVerFirmWare_CAN As Integer = 2
    Dim iVerProtokol_CAN As Integer = 0
    Dim iVerConfig_CAN As Integer = 0


    ''' <summary>
    ''' VB array bounds are upper indices, so each buffer has one more element than its number:
    ''' bufferTX has 513, bufferRX 1025 and bufferFlash 8193.
    ''' </summary>
    Dim bufferTX(512) As Byte
    Dim bufferRXWork(512) As Byte
    Dim bufferRX(1024) As Byte
    Dim bufferFlash(8192) As Byte
    Dim bufferFlashFile(8192) As Byte
    Dim iFaza As Integer = 0
    Dim iErrorRS232Kol As Integer = 0
    Private WithEvents DTData As DataTable
    Dim uiExchange As UInt32 = 0
    Dim u32SerNom As UInt32 = 0
    Dim u32NomCommand As Integer = 0
    Dim uiKalibrGol As UInt32 = 0
    ''' <summary>
    ''' This array starts with one element (upper bound 0) and must be resized before it can hold
    ''' more.
    ''' </summary>
    Dim buffFileCOD(0) As Byte
    Dim iIndexTRX As Integer = 0
    Dim iIndexTRXOld As Integer = 0
    Dim iKolBaitRX As Integer = 0
    Dim iError As Integer = 0
    Dim strTest As String = ""
    Dim bAdrResp As Byte = 0

    Dim iMode As Integer = 0

    Dim uiNumError As UInt32 = 0

    Dim uiNumErrorTenzo As UInt32 = 0

    ''' <summary>
    ''' InitializeComponent creates the designer's controls, so it must run before any code uses
    ''' them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
