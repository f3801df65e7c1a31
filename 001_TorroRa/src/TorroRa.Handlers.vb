' Event handlers for a device configuration form. The save buttons pick psKonfigCAN or
' psKonfigKalibrTarir from iTipPribora and iVerHard. The re-read, tenzo-action and counter-reset
' buttons talk to no port themselves: they only write iFaza, iPage and iKontrolAdresa, and iMode
' comes from two radio buttons. The sensor and interface radio handlers rebuild which interface
' boxes, network choices and protocols are enabled and checked, first wiping state with the
' recursive ClearCheck. Setting a radio button's Checked to True raises its own CheckedChanged
' when the value changes, so one handler often runs another in the middle of its own body, and the
' order of statements decides the final state.
Imports System.IO.Ports
Imports System.Runtime.InteropServices
Partial Public Class TorroRa

    Private Sub btnEreserCounters_Click(sender As System.Object, e As System.EventArgs) Handles btnEreserCounters.Click
        ' vopros starts as DialogResult.None, and no dialog ever changes it to anything except Yes
        ' or No.
        Dim vopros As DialogResult
        If tsmRus.Checked = True Then vopros = MessageBox.Show("Вы хотите обнулить счетчики?", "Внимание!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
        If tsmEng.Checked = True Then vopros = MessageBox.Show("You want to reset counters?", "Attention!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
        ' With neither language item checked, no dialog appears and vopros stays None, which is
        ' not No, so the reset goes ahead without a question. With both checked, two dialogs
        ' appear and only the second answer counts.
        If vopros = Windows.Forms.DialogResult.No Then Exit Sub
        ' The counters are not zeroed on screen. Every value label is refilled with its caption
        ' and a blank placeholder, in the current language. If both language items are checked,
        ' the English block runs second and its text stays.
        If tsmRus.Checked = True Then
            GroupBox14.Text = "Объем по режимам, л"
            lbPodSumm.Text = "Суммарный объем: __________"
            lbPodXX.Text = "Объем в режиме ""Холостой ход"": __________"
            lbPodNom.Text = "Объем в режиме ""Номинальный"": __________"
            lbPodPeregr.Text = "Объем в режиме ""Перегрузка"": __________"
            lbPodNakr.Text = "Объем в режиме ""Накрутка"": __________"
            GroupBox15.Text = "Время нахождения в режиме, ч"
            lbPodSummTime.Text = "Общее время: __________"
            lbPodXXTime.Text = "Время в режиме ""Холостой ход"": __________"
            lbPodNomTime.Text = "Время в режиме ""Номинальный"": __________"
            lbPodPeregrTime.Text = "Время в режиме ""Перегрузка"": __________"
            lbPodNakrTime.Text = "Время в режиме ""Накрутка"": __________"
            GroupBox22.Text = "Дополнительные счетчики"
            lbWorkObem.Text = "Общий объем: __________"
            lbWorkTime.Text = "Общее время работы: __________"
        End If
        If tsmEng.Checked = True Then
            GroupBox14.Text = "Volume acc. to Modes, l"
            lbPodSumm.Text = "Total Volume: __________"
            lbPodXX.Text = "Volume in the Mode ""Idle"": __________"
            lbPodNom.Text = "Volume in the Mode ""Nominal"": __________"
            lbPodPeregr.Text = "Volume in the Mode ""Overload"": __________"
            lbPodNakr.Text = "Volume in the Mode ""Cheat"": __________"
            GroupBox15.Text = "Time in the Mode, h"
            lbPodSummTime.Text = "Total Time: __________"
            lbPodXXTime.Text = "Time in the Mode ""Idle"": __________"
            lbPodNomTime.Text = "Time in the Mode ""Nominal"": __________"
            lbPodPeregrTime.Text = "Time in the Mode ""Overload"": __________"
            lbPodNakrTime.Text = "Time in the Mode ""Cheat"": __________"
            GroupBox22.Text = "Additional Counters "
            lbWorkObem.Text = "Total Volume: __________"
            lbWorkTime.Text = "Total Time of Work: __________"
        End If
        ' Like the re-read buttons, this writes only the same three fields, here with iPage 100
        ' and iFaza 600. Nothing is sent from this handler.
        iKontrolAdresa = 0
        iPage = 100
        iFaza = 600
    End Sub

    Private Sub RadioButton3_CheckedChanged(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub rbKLineOnOut_CheckedChanged(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub rbRS232OnOut_CheckedChanged(sender As System.Object, e As System.EventArgs)
    End Sub

    Private Sub GroupBox4_Enter(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub cbPodtagkaKline_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles cbPodtagkaKline.CheckedChanged

    End Sub

    Private Sub RadioButton8_CheckedChanged(sender As System.Object, e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Unchecks every radio button and check box under gb and sets Enabled to en on those, on combo
    ''' boxes, on labels and on nested group boxes. gb's own Enabled is never changed, so callers
    ''' set it afterwards. Unchecking a radio button raises its CheckedChanged with Checked False,
    ''' and every radio handler in this file ignores that case.
    ''' </summary>
    Private Sub ClearCheck(gb As GroupBox, en As Boolean)
        For Each c As Object In gb.Controls
            ' TypeName gives the exact runtime class name, so a class derived from RadioButton, or
            ' from any other listed type, fails every test and is left untouched. Text boxes,
            ' buttons and panels are skipped too, including whatever a panel contains.
            If TypeName(c) = "RadioButton" Then
                Dim rb As RadioButton
                rb = DirectCast(c, RadioButton)
                rb.Checked = False
                rb.Enabled = en
            ElseIf TypeName(c) = "CheckBox" Then
                Dim cb As CheckBox
                cb = DirectCast(c, CheckBox)
                cb.Checked = False
                cb.Enabled = en
            ElseIf TypeName(c) = "ComboBox" Then
                Dim cob As ComboBox
                cob = DirectCast(c, ComboBox)
                cob.Enabled = en
            ElseIf TypeName(c) = "Label" Then
                Dim lb As Label
                lb = DirectCast(c, Label)
                lb.Enabled = en
            ElseIf TypeName(c) = "GroupBox" Then
                Dim gbL As GroupBox
                gbL = DirectCast(c, GroupBox)
                gbL.Enabled = en
                ClearCheck(gbL, en)
            End If
        Next

    End Sub

    Private Sub gbMode_Enter(sender As System.Object, e As System.EventArgs) Handles gbMode.Enter

    End Sub

    Private Sub btnSaveData_Click(sender As System.Object, e As System.EventArgs) Handles btnSaveData.Click
        ' Dispatch by device. Type 3, or type 2 with iVerHard of 10 or more, goes to psKonfigCAN.
        ' Type 1, or type 2 below 10, goes to psKonfigKalibrTarir. Any other iTipPribora, for
        ' example 0, does nothing. VB's And binds tighter than Or, so the parentheses only make
        ' the grouping visible. All six save handlers carry this same test and must be changed
        ' together.
        If iTipPribora = 3 Or (iTipPribora = 2 And iVerHard >= 10) Then
            psKonfigCAN()
        ElseIf iTipPribora = 1 Or (iTipPribora = 2 And iVerHard < 10) Then
            psKonfigKalibrTarir()
        End If

    End Sub

    ''' <summary>
    ''' Same dispatch as btnSaveData_Click with the Or operands swapped. Or evaluates both sides and
    ''' has no side effects here, so the order makes no difference.
    ''' </summary>
    Private Sub btnSaveDataImp_Click(sender As System.Object, e As System.EventArgs) Handles btnSaveDataImp.Click
        If (iTipPribora = 2 And iVerHard >= 10) Or iTipPribora = 3 Then
            psKonfigCAN()
        ElseIf iTipPribora = 1 Or (iTipPribora = 2 And iVerHard < 10) Then
            psKonfigKalibrTarir()
        End If
    End Sub

    Private Sub btnKalibrTarir_Click(sender As System.Object, e As System.EventArgs) Handles btnKalibrTarir.Click
        If (iTipPribora = 2 And iVerHard >= 10) Or iTipPribora = 3 Then
            psKonfigCAN()
        ElseIf iTipPribora = 1 Or (iTipPribora = 2 And iVerHard < 10) Then
            psKonfigKalibrTarir()
        End If
    End Sub

    Private Sub btnKonfig1_Click(sender As System.Object, e As System.EventArgs) Handles btnKonfig1.Click
        If (iTipPribora = 2 And iVerHard >= 10) Or iTipPribora = 3 Then
            psKonfigCAN()
        ElseIf iTipPribora = 1 Or (iTipPribora = 2 And iVerHard < 10) Then
            psKonfigKalibrTarir()
        End If
    End Sub

    Private Sub btnSaveDataTenzo_Click(sender As System.Object, e As System.EventArgs) Handles btnSaveDataTenzo.Click
        If (iTipPribora = 2 And iVerHard >= 10) Or iTipPribora = 3 Then
            psKonfigCAN()
        ElseIf iTipPribora = 1 Or (iTipPribora = 2 And iVerHard < 10) Then
            psKonfigKalibrTarir()
        End If
    End Sub

    Private Sub btnSaveDataDif_Click(sender As System.Object, e As System.EventArgs) Handles btnSaveDataDif.Click
        If (iTipPribora = 2 And iVerHard >= 10) Or iTipPribora = 3 Then
            psKonfigCAN()
        ElseIf iTipPribora = 1 Or (iTipPribora = 2 And iVerHard < 10) Then
            psKonfigKalibrTarir()
        End If
    End Sub

    Private Sub btnSaveDataWeight_Click(sender As System.Object, e As System.EventArgs) Handles btnSaveDataWeight.Click
        If (iTipPribora = 2 And iVerHard >= 10) Or iTipPribora = 3 Then
            psKonfigCAN()
        ElseIf iTipPribora = 1 Or (iTipPribora = 2 And iVerHard < 10) Then
            psKonfigKalibrTarir()
        End If
    End Sub

    ''' <summary>
    ''' Shared by all four re-read buttons. Each sets iFaza 10, iPage 100000 and iKontrolAdresa 0
    ''' and returns; the buttons differ only in which tab holds them.
    ''' </summary>
    Private Sub btnReReadAll_Click(sender As System.Object, e As System.EventArgs) Handles btnReReadAll.Click
        iFaza = 10
        iPage = 100000
        iKontrolAdresa = 0
    End Sub

    Private Sub btnReReadImp_Click(sender As System.Object, e As System.EventArgs) Handles btnReReadImp.Click
        iFaza = 10
        iPage = 100000
        iKontrolAdresa = 0
    End Sub

    Private Sub btnReReadAllTenzo_Click(sender As System.Object, e As System.EventArgs) Handles btnReReadAllTenzo.Click
        iFaza = 10
        iPage = 100000
        iKontrolAdresa = 0
    End Sub

    Private Sub btnReReadWeight_Click(sender As System.Object, e As System.EventArgs) Handles btnReReadWeight.Click
        iFaza = 10
        iPage = 100000
        iKontrolAdresa = 0
    End Sub

    ''' <summary>
    ''' The three tenzo action buttons set only iFaza (90, 80 or 85) and clear iKontrolAdresa.
    ''' Unlike the re-read buttons, they leave iPage as it was.
    ''' </summary>
    Private Sub btnSetAdrTenzo_Click(sender As System.Object, e As System.EventArgs) Handles btnSetAdrTenzo.Click
        iFaza = 90
        iKontrolAdresa = 0
    End Sub

    Private Sub btnEmptyTenzo_Click(sender As System.Object, e As System.EventArgs) Handles btnEmptyTenzo.Click
        iFaza = 80
        iKontrolAdresa = 0
    End Sub

    Private Sub btnRefTenzo_Click(sender As System.Object, e As System.EventArgs) Handles btnRefTenzo.Click
        iFaza = 85
        iKontrolAdresa = 0
    End Sub

    ''' <summary>
    ''' Only the button being checked writes iMode. Unchecking writes nothing, so iMode keeps the
    ''' last checked choice, 1 for work and 2 for calibration.
    ''' </summary>
    Private Sub rbModeWorkTenzo_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbModeWorkTenzo.CheckedChanged
        Dim rb As RadioButton
        rb = CType(sender, RadioButton)
        If rb.Checked = True Then iMode = 1
    End Sub

    Private Sub rbModeCalibrTenzo_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbModeCalibrTenzo.CheckedChanged
        Dim rb As RadioButton
        rb = CType(sender, RadioButton)
        If rb.Checked = True Then iMode = 2
    End Sub

    Private Sub rbCalibratorDUT_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbCalibratorDUT.CheckedChanged
        Dim rb As RadioButton
        rb = CType(sender, RadioButton)
        ' Clears only the children of gbKline. The other three interface boxes are disabled as
        ' whole boxes, and their inner selections stay as they were.
        If rb.Checked = True Then
            ClearCheck(gbKline, False)
            gbRS485_1.Enabled = False
            gbRS485_2_CAN.Enabled = False
            gbRS232.Enabled = False
            gbKline.Enabled = True
            rbInternalNetworkKline.Enabled = True
            ' This raises rbInternalNetworkKline_CheckedChanged when the button was unchecked.
            ' With none of rbSummator, rbSummator1rashod or rbSystemWeight checked, that handler
            ' changes no protocol, and for a type 2 device it disables gbRS485_1, rbCAN and
            ' rbJ1939Protocol. The lines below then enable the pull-up and the K-line protocol.
            rbInternalNetworkKline.Checked = True
            cbPodtagkaKline.Enabled = True
            cbPodtagkaKline.Checked = True
            gbProtocolKline.Enabled = True
            rbKlineProtocolKline.Enabled = True
            rbKlineProtocolKline.Checked = True
        End If
    End Sub

    Private Sub rbSummator_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbSummator.CheckedChanged
        Dim rb As RadioButton
        rb = CType(sender, RadioButton)
        If rb.Checked = True Then
            ' Type 1 gets only the K-line interface. rbExternalNetworkKline is not touched here,
            ' so it keeps whatever state ClearCheck left it in.
            If iTipPribora = 1 Then
                ClearCheck(gbInterfaces, False)
                gbKline.Enabled = True
                rbInternalNetworkKline.Enabled = True
                ' Cascade: rbInternalNetworkKline_CheckedChanged runs now, sees rbSummator already
                ' checked, clears gbProtocolKline and enables the K-line, Omnicomm and ModBUS
                ' protocols with K-line checked.
                rbInternalNetworkKline.Checked = True
                cbPodtagkaKline.Enabled = True
                cbPodtagkaKline.Checked = True
                ' ClearCheck never changes the box it is given, so gbProtocolKline's own Enabled
                ' has to be set here after the cascade above.
                gbProtocolKline.Enabled = True

            ElseIf iTipPribora = 2 And iVerHard < 10 Then
                ClearCheck(gbInterfaces, False)
                gbKline.Enabled = True
                gbRS232.Enabled = True
                gbRS485_1.Enabled = True
                rbExternalNetworkKline.Enabled = False
                rbInternalNetworkKline.Enabled = True
                rbInternalNetworkKline.Checked = True
                cbPodtagkaKline.Enabled = True
                cbPodtagkaKline.Checked = True
                gbProtocolKline.Enabled = True
                rbInternalNetworkRS485_1.Enabled = False
                rbExternalNetworkRS485_1.Enabled = True
                ' Cascade: rbExternalNetworkRS485_1_CheckedChanged takes its type-2-below-10
                ' summator branch. It unchecks rbExternalNetworkRS232, moves the speed controls
                ' from RS232 to RS485_1, disables gbProtocolRS232 and checks ModBUS on RS485_1.
                rbExternalNetworkRS485_1.Checked = True
                cbPodtagkaRS485_1.Enabled = False
                cbTerminatorRS485_1.Enabled = False
                lbSpeedRS485_1.Enabled = True
                cbSpeedRS485_1.Enabled = True
                gbProtocolRS485_1.Enabled = True
                ' RS232 external stays selectable but unchecked, because the cascade above
                ' unchecked it and nothing checks it again.
                rbExternalNetworkRS232.Enabled = True
            Else
                ClearCheck(gbInterfaces, False)
                gbKline.Enabled = True
                gbRS485_1.Enabled = True
                gbRS485_2_CAN.Enabled = True
                rbExternalNetworkKline.Enabled = True
                rbInternalNetworkKline.Enabled = True
                rbInternalNetworkKline.Checked = True
                cbPodtagkaKline.Enabled = True
                cbPodtagkaKline.Checked = True
                gbProtocolKline.Enabled = True
                rbInternalNetworkRS485_1.Enabled = True
                rbExternalNetworkRS485_1.Enabled = True
                rbExternalNetworkRS485_1.Checked = True
                cbPodtagkaRS485_1.Enabled = True
                cbTerminatorRS485_1.Enabled = True
                lbSpeedRS485_1.Enabled = True
                cbSpeedRS485_1.Enabled = True
                gbProtocolRS485_1.Enabled = True
                rbInternalNetworkRS485_2.Enabled = True
                rbExternalNetworkRS485_2.Enabled = True
                rbExternalNetworkRS485_2.Checked = True
                cbPodtuagkaRS485_2_CAN.Enabled = True
                cbTerminatorRS485_2_CAN.Enabled = True
                lbSpeedRS485_2_CAN.Enabled = True
                cbSpeedRS485_2.Enabled = True
                gbProtocolRS485_2_CAN.Enabled = True
                If iTipPribora = 2 Then
                    gbRS485_1.Enabled = False
                    rbCAN.Enabled = False
                    rbJ1939Protocol.Enabled = False
                End If
            End If
        End If
    End Sub


    Private Sub rbInternalNetworkKline_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbInternalNetworkKline.CheckedChanged
        Dim rb As RadioButton
        rb = CType(sender, RadioButton)
        If rb.Checked = True Then
            ' The type 1 and type-2-below-10 branches do the same work. On the internal K-line
            ' network, a summator is offered K-line, Omnicomm and ModBUS, and a single-flow
            ' summator only K-line and ModBUS. Any other sensor leaves the protocols unchanged.
            If iTipPribora = 1 Then

                If rbSummator.Checked = True Then
                    ClearCheck(gbProtocolKline, False)
                    rbKlineProtocolKline.Enabled = True
                    rbOmnicommProtocolKline.Enabled = True
                    rbModBUSProtocolKline.Enabled = True
                    rbKlineProtocolKline.Checked = True
                ElseIf rbSummator1rashod.Checked = True Then
                    ClearCheck(gbProtocolKline, False)
                    rbKlineProtocolKline.Enabled = True
                    rbModBUSProtocolKline.Enabled = True
                    rbKlineProtocolKline.Checked = True

                End If
            ElseIf iTipPribora = 2 And iVerHard < 10 Then
                If rbSummator.Checked = True Then
                    ClearCheck(gbProtocolKline, False)
                    rbKlineProtocolKline.Enabled = True
                    rbOmnicommProtocolKline.Enabled = True
                    rbModBUSProtocolKline.Enabled = True
                    rbKlineProtocolKline.Checked = True
                ElseIf rbSummator1rashod.Checked = True Then
                    ClearCheck(gbProtocolKline, False)
                    rbKlineProtocolKline.Enabled = True
                    rbModBUSProtocolKline.Enabled = True
                    rbKlineProtocolKline.Checked = True
                End If
            Else
                If rbSummator.Checked = True Then
                    ClearCheck(gbProtocolKline, False)
                    rbKlineProtocolKline.Enabled = True
                    rbOmnicommProtocolKline.Enabled = True
                    rbModBUSProtocolKline.Enabled = True
                    rbKlineProtocolKline.Checked = True
                ElseIf rbSummator1rashod.Checked = True Then
                    ClearCheck(gbProtocolKline, False)
                    rbKlineProtocolKline.Enabled = True
                    rbModBUSProtocolKline.Enabled = True
                    rbKlineProtocolKline.Checked = True
                ElseIf rbSystemWeight.Checked = True Then
                    rbOmnicommProtocolKline.Enabled = True
                    rbOmnicommProtocolKline.Checked = True
                End If
                ' This test does not look at iVerHard. By the If above, it runs only for type 2
                ' devices at iVerHard 10 or more.
                If iTipPribora = 2 Then
                    gbRS485_1.Enabled = False
                    rbCAN.Enabled = False
                    rbJ1939Protocol.Enabled = False
                End If
            End If
        End If
    End Sub
    Private Sub rbExternalNetworkKline_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbExternalNetworkKline.CheckedChanged
        Dim rb As RadioButton
        rb = CType(sender, RadioButton)
        ' The external K-line network narrows both summator kinds to ModBUS alone. Tenzo and
        ' system-weight sensors get Omnicomm added and checked without a prior clear.
        If rb.Checked = True Then
            If rbSummator.Checked = True Then
                ClearCheck(gbProtocolKline, False)
                rbModBUSProtocolKline.Enabled = True
                rbModBUSProtocolKline.Checked = True
            ElseIf rbSummator1rashod.Checked = True Then
                ClearCheck(gbProtocolKline, False)
                rbModBUSProtocolKline.Enabled = True
                rbModBUSProtocolKline.Checked = True
            ElseIf rbTenzoSensors.Checked = True Then
                rbOmnicommProtocolKline.Enabled = True
                rbOmnicommProtocolKline.Checked = True
            ElseIf rbSystemWeight.Checked = True Then
                rbOmnicommProtocolKline.Enabled = True
                rbOmnicommProtocolKline.Checked = True
            End If
            ' This type-2 block has no iVerHard test, so it also runs for a type 2 device below
            ' version 10 when external K-line is checked.
            If iTipPribora = 2 Then
                gbRS485_1.Enabled = False
                rbCAN.Enabled = False
                rbJ1939Protocol.Enabled = False
            End If
        End If
    End Sub

    Private Sub rbInternalNetworkRS485_1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbInternalNetworkRS485_1.CheckedChanged
        Dim rb As RadioButton
        rb = CType(sender, RadioButton)
        If rb.Checked = True Then
            ' The clear runs before the sensor tests. With none of the three sensors checked,
            ' every RS485_1 protocol ends unchecked and disabled.
            ClearCheck(gbProtocolRS485_1, False)
            If rbSummator.Checked = True Then
                rbKlineProtocolRS485_1.Enabled = True
                rbOmnicommProtocolRS485_1.Enabled = True
                rbModBUSProtocolRS485_1.Enabled = True
                rbKlineProtocolRS485_1.Checked = True
            ElseIf rbSummator1rashod.Checked = True Then
                rbKlineProtocolRS485_1.Enabled = True
                rbModBUSProtocolRS485_1.Enabled = True
                rbKlineProtocolRS485_1.Checked = True
            ElseIf rbSystemWeight.Checked = True Then
                rbOmnicommProtocolRS485_1.Enabled = True
                rbOmnicommProtocolRS485_1.Checked = True
            End If
            ' For any type 2 device this disables gbRS485_1, the very box whose network was just
            ' chosen.
            If iTipPribora = 2 Then
                gbRS485_1.Enabled = False
                rbCAN.Enabled = False
                rbJ1939Protocol.Enabled = False
            End If

        End If
    End Sub

    Private Sub rbExternalNetworkRS485_1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbExternalNetworkRS485_1.CheckedChanged
        Dim rb As RadioButton
        rb = CType(sender, RadioButton)
        If rb.Checked = True Then
            ' Type 1 takes no action on external RS485_1.
            If iTipPribora = 1 Then

            ElseIf iTipPribora = 2 And iVerHard < 10 Then
                If rbSummator.Checked = True Then
                    ' RS485_1 external and RS232 external sit in different boxes, so the radio
                    ' buttons do not exclude each other automatically. This branch unchecks RS232
                    ' and swaps the speed and protocol controls by hand.
                    rbExternalNetworkRS232.Checked = False
                    lbSpeedRS232.Enabled = False
                    cbSpeedRS232.Enabled = False
                    lbSpeedRS485_1.Enabled = True
                    cbSpeedRS485_1.Enabled = True
                    gbProtocolRS232.Enabled = False
                    gbProtocolRS485_1.Enabled = True
                    rbModBUSProtocolRS485_1.Enabled = True
                    rbModBUSProtocolRS485_1.Checked = True
                ElseIf rbSummator1rashod.Checked = True Then
                    rbExternalNetworkRS232.Checked = False
                    lbSpeedRS232.Enabled = False
                    cbSpeedRS232.Enabled = False
                    lbSpeedRS485_1.Enabled = True
                    cbSpeedRS485_1.Enabled = True
                    gbProtocolRS232.Enabled = False
                    gbProtocolRS485_1.Enabled = True
                    rbModBUSProtocolRS485_1.Enabled = True
                    rbModBUSProtocolRS485_1.Checked = True
                ElseIf rbDifference01.Checked = True Or rbDifference02.Checked = True Or rbAnalogSensor.Checked = True Then
                    rbExternalNetworkRS232.Checked = False
                    lbSpeedRS232.Enabled = False
                    cbSpeedRS232.Enabled = False
                    lbSpeedRS485_1.Enabled = True
                    cbSpeedRS485_1.Enabled = True
                    gbProtocolRS232.Enabled = False
                    gbProtocolRS485_1.Enabled = True
                    rbOmnicommProtocolRS485_1.Enabled = True
                    rbOmnicommProtocolRS485_1.Checked = True

                End If
            Else
                If rbSummator.Checked = True Then
                    ClearCheck(gbProtocolRS485_1, False)
                    rbModBUSProtocolRS485_1.Enabled = True
                    rbModBUSProtocolRS485_1.Checked = True
                ElseIf rbSummator1rashod.Checked = True Then
                    ClearCheck(gbProtocolRS485_1, False)
                    rbModBUSProtocolRS485_1.Enabled = True
                    rbModBUSProtocolRS485_1.Checked = True
                ElseIf rbDifference01.Checked = True Or rbDifference02.Checked = True Or rbAnalogSensor.Checked = True Or rbChastotnSensor.Checked = True Or rbImpulsSensor.Checked = True Or rbTenzoSensors.Checked = True Then
                    rbOmnicommProtocolRS485_1.Enabled = True
                    rbOmnicommProtocolRS485_1.Checked = True
                ElseIf rbSystemWeight.Checked = True Then
                    rbOmnicommProtocolRS485_1.Enabled = True
                    rbOmnicommProtocolRS485_1.Checked = True
                End If
                If iTipPribora = 2 Then
                    gbRS485_1.Enabled = False
                    rbCAN.Enabled = False
                    rbJ1939Protocol.Enabled = False
                End If
            End If

        End If
    End Sub

    Private Sub rbInternalNetworkRS485_2_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbInternalNetworkRS485_2.CheckedChanged
        Dim rb As RadioButton
        rb = CType(sender, RadioButton)
        If rb.Checked = True Then
            ' On the internal RS485_2 network a summator is offered K-line, Omnicomm and ModBUS,
            ' and a single-flow summator K-line and ModBUS. For both, K-line is checked.
            If rbSummator.Checked = True Then
                ClearCheck(gbProtocolRS485_2_CAN, False)
                rbKlineProtocolRS485_2.Enabled = True
                rbOmnicmmProtocolRS485_2.Enabled = True
                rbModBUSProtocolRS485_2.Enabled = True
                rbKlineProtocolRS485_2.Checked = True

            ElseIf rbSummator1rashod.Checked = True Then

                ClearCheck(gbProtocolRS485_2_CAN, False)
                rbKlineProtocolRS485_2.Enabled = True
                rbModBUSProtocolRS485_2.Enabled = True
                rbKlineProtocolRS485_2.Checked = True
            ElseIf rbSystemWeight.Checked = True Then
                rbOmnicmmProtocolRS485_2.Enabled = True
                rbOmnicmmProtocolRS485_2.Checked = True
            End If
            If iTipPribora = 2 Then
                gbRS485_1.Enabled = False
                rbCAN.Enabled = False
                rbJ1939Protocol.Enabled = False
            End If
        End If
    End Sub

    Private Sub rbExternalNetworkRS485_2_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbExternalNetworkRS485_2.CheckedChanged
        Dim rb As RadioButton
        rb = CType(sender, RadioButton)
        If rb.Checked = True Then
            ' The external RS485_2 network narrows both summator kinds to ModBUS alone. Frequency,
            ' pulse, analog and difference sensors get Omnicomm.
            If rbSummator.Checked = True Then
                ClearCheck(gbProtocolRS485_2_CAN, False)
                rbModBUSProtocolRS485_2.Enabled = True
                rbModBUSProtocolRS485_2.Checked = True
            ElseIf rbSummator1rashod.Checked = True Then
                ClearCheck(gbProtocolRS485_2_CAN, False)
                rbModBUSProtocolRS485_2.Enabled = True
                rbModBUSProtocolRS485_2.Checked = True
            ElseIf rbDifference01.Checked = True Or rbDifference02.Checked = True Or rbAnalogSensor.Checked = True Or rbChastotnSensor.Checked = True Or rbImpulsSensor.Checked = True Then
                rbOmnicmmProtocolRS485_2.Enabled = True
                rbOmnicmmProtocolRS485_2.Checked = True
            ElseIf rbTenzoSensors.Checked = True Then
                rbJ1939Protocol.Enabled = True
                rbJ1939Protocol.Checked = True
            ElseIf rbSystemWeight.Checked = True Then
                rbOmnicmmProtocolRS485_2.Enabled = True
                rbOmnicmmProtocolRS485_2.Checked = True
            End If
            If iTipPribora = 2 Then
                gbRS485_1.Enabled = False
                rbCAN.Enabled = False
                rbJ1939Protocol.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same as rbSummator_CheckedChanged except that the type 1 branch also disables
    ''' rbExternalNetworkKline explicitly. Changes made to one usually belong in both.
    ''' </summary>
    Private Sub rbSummator1rashod_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbSummator1rashod.CheckedChanged
        Dim rb As RadioButton
        rb = CType(sender, RadioButton)
        If rb.Checked = True Then
            If iTipPribora = 1 Then
                ClearCheck(gbInterfaces, False)
                gbKline.Enabled = True
                rbExternalNetworkKline.Enabled = False
                rbInternalNetworkKline.Enabled = True
                ' Cascade: rbInternalNetworkKline_CheckedChanged takes its rbSummator1rashod
                ' branch, so only the K-line and ModBUS protocols are enabled, with K-line
                ' checked.
                rbInternalNetworkKline.Checked = True
                cbPodtagkaKline.Enabled = True
                cbPodtagkaKline.Checked = True
                gbProtocolKline.Enabled = True
            ElseIf iTipPribora = 2 And iVerHard < 10 Then
                ClearCheck(gbInterfaces, False)
                gbKline.Enabled = True
                gbRS232.Enabled = True
                gbRS485_1.Enabled = True
                rbExternalNetworkKline.Enabled = False
                rbInternalNetworkKline.Enabled = True
                rbInternalNetworkKline.Checked = True
                cbPodtagkaKline.Enabled = True
                cbPodtagkaKline.Checked = True
                gbProtocolKline.Enabled = True
                rbInternalNetworkRS485_1.Enabled = False
                rbExternalNetworkRS485_1.Enabled = True
                rbExternalNetworkRS485_1.Checked = True
                cbPodtagkaRS485_1.Enabled = False
                cbTerminatorRS485_1.Enabled = False
                lbSpeedRS485_1.Enabled = True
                cbSpeedRS485_1.Enabled = True
                gbProtocolRS485_1.Enabled = True
                rbExternalNetworkRS232.Enabled = True
            Else
                ClearCheck(gbInterfaces, False)
                gbKline.Enabled = True
                gbRS485_1.Enabled = True
                gbRS485_2_CAN.Enabled = True
                rbExternalNetworkKline.Enabled = True
                rbInternalNetworkKline.Enabled = True
                rbInternalNetworkKline.Checked = True
                cbPodtagkaKline.Enabled = True
                cbPodtagkaKline.Checked = True
                gbProtocolKline.Enabled = True
                rbInternalNetworkRS485_1.Enabled = True
                rbExternalNetworkRS485_1.Enabled = True
                rbExternalNetworkRS485_1.Checked = True
                cbPodtagkaRS485_1.Enabled = True
                cbTerminatorRS485_1.Enabled = True
                lbSpeedRS485_1.Enabled = True
                cbSpeedRS485_1.Enabled = True
                gbProtocolRS485_1.Enabled = True
                rbInternalNetworkRS485_2.Enabled = True
                rbExternalNetworkRS485_2.Enabled = True
                rbExternalNetworkRS485_2.Checked = True
                cbPodtuagkaRS485_2_CAN.Enabled = True
                cbTerminatorRS485_2_CAN.Enabled = True
                lbSpeedRS485_2_CAN.Enabled = True
                cbSpeedRS485_2.Enabled = True
                gbProtocolRS485_2_CAN.Enabled = True
                If iTipPribora = 2 Then
                    gbRS485_1.Enabled = False
                    rbCAN.Enabled = False
                    rbJ1939Protocol.Enabled = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles both rbDifference01 and rbDifference02. Besides the interfaces, it renames DTData
    ''' columns 1 and 2 to the units for this device. Type 1 gets V and kg, type 2 below iVerHard 10
    ''' gets mV and kg, and all others get V and t. Column 0 keeps its name. DTData needs at least
    ''' three columns or Columns.Item throws. A name already used by another column raises
    ''' DuplicateNameException.
    ''' </summary>
    Private Sub rbDifference01_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbDifference02.CheckedChanged, rbDifference01.CheckedChanged
        Dim rb As RadioButton
        rb = CType(sender, RadioButton)
        ' When checking one of the two buttons unchecks the other, this handler runs twice. The
        ' run with Checked False does nothing, so the work happens once.
        If rb.Checked = True Then
            If iTipPribora = 1 Then
                ' Type 1 gets only the analog input on the K-line box. No K-line network button or
                ' pull-up is enabled here, unlike in the summator handlers.
                ClearCheck(gbInterfaces, False)
                gbKline.Enabled = True
                rbAnalogInput.Enabled = True
                lbSmeschenAnalog.Enabled = True
                cbSmeschenieAnalog.Enabled = True
                rbAnalogInput.Checked = True
                ' With neither language item checked, the columns keep their names. With both
                ' checked, the English names win because that block runs second.
                If tsmRus.Checked = True Then
                    DTData.Columns.Item(1).ColumnName = "Напряжение, В"
                    DTData.Columns.Item(2).ColumnName = "Нагрузка, кг"

                End If
                If tsmEng.Checked = True Then
                    DTData.Columns.Item(1).ColumnName = "Voltage, V"
                    DTData.Columns.Item(2).ColumnName = "Load, kg"

                End If
            ElseIf iTipPribora = 2 And iVerHard < 10 Then
                ClearCheck(gbInterfaces, False)
                gbKline.Enabled = True
                rbAnalogInput.Enabled = True
                lbSmeschenAnalog.Enabled = True
                cbSmeschenieAnalog.Enabled = True
                rbAnalogInput.Checked = True
                gbRS485_1.Enabled = True
                rbExternalNetworkRS485_1.Enabled = True
                ' Cascade: rbExternalNetworkRS485_1_CheckedChanged takes its type-2-below-10
                ' difference branch. It unchecks RS232 external and adds Omnicomm, checked, on
                ' RS485_1.
                rbExternalNetworkRS485_1.Checked = True
                cbPodtagkaRS485_1.Enabled = False
                cbTerminatorRS485_1.Enabled = False
                lbSpeedRS485_1.Enabled = True
                cbSpeedRS485_1.Enabled = True
                gbProtocolRS485_1.Enabled = True
                gbRS232.Enabled = True
                ' RS232 external is offered again after the cascade unchecked it, and it is left
                ' unchecked.
                rbExternalNetworkRS232.Enabled = True
                If tsmRus.Checked = True Then
                    DTData.Columns.Item(1).ColumnName = "Напряжение, мВ"
                    DTData.Columns.Item(2).ColumnName = "Нагрузка, кг"

                End If
                If tsmEng.Checked = True Then
                    DTData.Columns.Item(1).ColumnName = "Voltage, mV"
                    DTData.Columns.Item(2).ColumnName = "Load, kg"
                End If
            Else
                ' Covers type 3, type 2 at iVerHard 10 or more, and any other type. Only the
                ' external networks of RS485_1 and RS485_2 are enabled, so the internal network
                ' cannot be chosen for a difference sensor.
                ClearCheck(gbInterfaces, False)
                gbKline.Enabled = True
                rbAnalogInput.Enabled = True
                lbSmeschenAnalog.Enabled = True
                cbSmeschenieAnalog.Enabled = True
                rbAnalogInput.Checked = True
                gbRS485_1.Enabled = True
                rbExternalNetworkRS485_1.Enabled = True
                rbExternalNetworkRS485_1.Checked = True
                cbPodtagkaRS485_1.Enabled = True
                cbTerminatorRS485_1.Enabled = True
                lbSpeedRS485_1.Enabled = True
                cbSpeedRS485_1.Enabled = True
                gbProtocolRS485_1.Enabled = True
                gbRS485_2_CAN.Enabled = True
                rbExternalNetworkRS485_2.Enabled = True
                rbExternalNetworkRS485_2.Checked = True
                cbPodtuagkaRS485_2_CAN.Enabled = True
                cbTerminatorRS485_2_CAN.Enabled = True
                lbSpeedRS485_2_CAN.Enabled = True
                cbSpeedRS485_2.Enabled = True
                gbProtocolRS485_2_CAN.Enabled = True
                If iTipPribora = 2 Then
                    gbRS485_1.Enabled = False
                    rbCAN.Enabled = False
                    rbJ1939Protocol.Enabled = False
                End If
                If tsmRus.Checked = True Then
                    DTData.Columns.Item(1).ColumnName = "Напряжение, В"
                    DTData.Columns.Item(2).ColumnName = "Нагрузка, т"

                End If
                If tsmEng.Checked = True Then
                    DTData.Columns.Item(1).ColumnName = "Voltage, V"
                    DTData.Columns.Item(2).ColumnName = "Load, t"

                End If
            End If

        End If
    End Sub


End Class
