' Keeps the interface settings consistent with the selected sensor mode: each mode's radio-button
' handler enables, disables and checks the K-line, RS485-1, RS485-2/CAN and RS232 controls and
' picks default protocol buttons. Handlers read the shared iTipPribora and iVerHard values to
' choose a branch, and several also rename columns 1 and 2 of DTData to the measured quantity and
' unit, in the language of whichever of tsmRus or tsmEng is checked. Setting a radio button's
' Checked in code raises that button's own CheckedChanged, so one handler can chain into another;
' for example, a mode handler that checks rbCAN runs rbCAN_CheckedChanged. Each handler acts only
' for the button that has just become checked and ignores the event raised when a button is
' cleared.
Partial Public Class TorroRa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds designer-created components; it can still be Nothing, which is why Dispose tests it
    ''' before calling Dispose on it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base form dispose even if disposing components throws.
        Try
            ' Managed components are released only on an explicit Dispose (disposing True), not
            ' during finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

#Region "----- Инициализация переменных для структуры данных ............................................................................."

    ''' <summary>
    ''' Read together with iTipPribora to pick a branch. With iTipPribora = 2, values below 10 take
    ''' the middle branch of the sensor handlers, and 10 or more fall to Else. As an Integer field
    ''' it starts at 0, which counts as below 10.
    ''' </summary>
    Dim iVerHard As Integer
#End Region

#Region "----- События, управляющие доступными вариантами в настройках InputsMeat --------------------------------------------------------------------------------------------------"

    '--- Совместимость инструментов выбора входов+протоколов с типом счетчика ----------------------------------------------------------------

    Private Sub rbChastotnSensor_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbChastotnSensor.CheckedChanged
        ' CheckedChanged fires both when a button becomes checked and when it is cleared. The
        ' Checked test below lets only the newly selected button reconfigure the panel.
        Dim rbSender As RadioButton = CType(sender, RadioButton)
        If rbSender.Checked Then

            ' There are three branches: iTipPribora = 1; iTipPribora = 2 with iVerHard below 10;
            ' and everything else, including type 2 with iVerHard 10 or more. VB's And does not
            ' short-circuit, but both operands are plain Integer comparisons.
            If iTipPribora = 1 Then

                ' ClearCheck runs before any control is set, so the enabling and checking below is
                ' what stays in effect.
                Call ClearCheck(gbInterfaces, False)

                gbKline.Enabled = True
                ' Частотный входной сигнал 1 
                rbChastotnInput.Enabled = True
                ' Checking rbChastotnInput in code raises its own CheckedChanged if it was not
                ' already checked.
                rbChastotnInput.Checked = True
                cbPodtagkaKline.Enabled = True
                ' The K-line pull-up is enabled and switched on in every branch of this handler.
                cbPodtagkaKline.Checked = True
                'НЕ ВКЛЮЧАЕМ Внешний интерфейс и протокол

            ElseIf iTipPribora = 2 And iVerHard < 10 Then

                Call ClearCheck(gbInterfaces, False)

                ' В этом режиме возможно использование только К-line
                gbKline.Enabled = True

                ' Частотный входной сигнал 
                rbChastotnInput.Enabled = True
                rbChastotnInput.Checked = True
                cbPodtagkaKline.Enabled = True
                cbPodtagkaKline.Checked = True
                '-------------------------------

            Else

                ' This branch is reached, for example, with iTipPribora = 2 and iVerHard = 12, or
                ' with any iTipPribora other than 1 or 2.
                Call ClearCheck(gbInterfaces, False)
                '___________ Отключаем интерфейсы связи ______________
                '!!!!! НЕЛЬЗЯ ЭТОГО ДЕЛАТЬ ПРИ СТАРТЕ ПРОГРАММЫ !!!!!!
                '___________ Отключаем интерфейсы связи ______________

                ' В этом режиме возможно использование только К-line
                gbKline.Enabled = True

                ' Частотный входной сигнал 1 
                '___________ Включаем К-line ______________
                rbChastotnInput.Enabled = True
                rbChastotnInput.Checked = True
                cbPodtagkaKline.Enabled = True
                cbPodtagkaKline.Checked = True
                'НЕ ВКЛЮЧАЕМ Внешний интерфейс и протокол

                gbRS485_1.Enabled = False

                gbRS485_2_CAN.Enabled = False

                ' Only type 2 gets RS485-1, CAN and J1939 disabled here. Setting Enabled to False
                ' does not clear a Checked state that rbCAN or rbJ1939Protocol already has.
                If iTipPribora = 2 Then
                    gbRS485_1.Enabled = False
                    rbCAN.Enabled = False
                    rbJ1939Protocol.Enabled = False

                End If

            End If

            '*** Обновляем графики ***	
            If tsmRus.Checked = True Then
                ' Columns 1 and 2 must exist in DTData. Column 0 is never renamed. A new name must
                ' not match another column's name, or DataTable throws DuplicateNameException.
                DTData.Columns(1).ColumnName = "Частота, Гц"
                DTData.Columns(2).ColumnName = "Объем, л"

            End If
            ' This test comes after the Russian one, so if both menu items were checked, the
            ' English names win. With neither checked, the column names stay as they were.
            If tsmEng.Checked = True Then
                DTData.Columns(1).ColumnName = "Frequency, Hz"
                DTData.Columns(2).ColumnName = "Volume, l"

            End If
            '******

        End If

    End Sub

    Private Sub rbImpulsSensor_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbImpulsSensor.CheckedChanged
        Dim rbSender As RadioButton = CType(sender, RadioButton)
        If rbSender.Checked Then

            ' Unlike the frequency and analog handlers, this one passes only gbKline to ClearCheck
            ' and renames no DTData columns, so the columns keep the names the previous mode gave
            ' them.
            Call ClearCheck(gbKline, False)
            '___________ Отключаем интерфейсы связи ______________
            '!!!!! НЕЛЬЗЯ ЭТОГО ДЕЛАТЬ ПРИ СТАРТЕ ПРОГРАММЫ !!!!!!
            '___________ Отключаем интерфейсы связи ______________

            ' В этом режиме возможно использование только К-line
            gbKline.Enabled = True

            ' Импульсный входной сигнал
            '___________ Включаем К-line ______________
            rbImpulsInput.Enabled = True
            rbImpulsInput.Checked = True
            cbPodtagkaKline.Enabled = True
            cbPodtagkaKline.Checked = True
            'НЕ ВКЛЮЧАЕМ Внешний интерфейс и протокол

            gbRS485_1.Enabled = False
            gbRS485_2_CAN.Enabled = False
            ' RS232 is disabled here too, which the frequency handler does not do.
            gbRS232.Enabled = False

            If iTipPribora = 2 Then
                gbRS485_1.Enabled = False
                rbCAN.Enabled = False
                rbJ1939Protocol.Enabled = False


            End If

        End If
    End Sub

    Private Sub rbTenzoSensors_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbTenzoSensors.CheckedChanged
        Dim rbSender As RadioButton = CType(sender, RadioButton)
        If rbSender.Checked Then
            ' ClearCheck on the whole gbInterfaces comes first. After it, all three bus groups are
            ' enabled and one button is checked in each.
            Call ClearCheck(gbInterfaces, False)
            ' ____________ Клайн _____________________
            gbKline.Enabled = True

            rbExternalNetworkKline.Enabled = True
            gbProtocolKline.Enabled = True
            cbPodtagkaKline.Enabled = True
            rbExternalNetworkKline.Checked = True
            ' ____________ 485-1 _____________________
            gbRS485_1.Enabled = True
            rbExternalNetworkRS485_1.Enabled = True
            rbExternalNetworkRS485_1.Checked = True
            cbPodtagkaRS485_1.Enabled = True
            cbTerminatorRS485_1.Enabled = True
            lbSpeedRS485_1.Enabled = True
            cbSpeedRS485_1.Enabled = True
            gbProtocolRS485_1.Enabled = True
            ' ____________ 485-2 / CAN _____________________
            gbRS485_2_CAN.Enabled = True
            rbCAN.Enabled = True
            ' If rbCAN was not already checked, this line runs rbCAN_CheckedChanged immediately.
            ' Because rbTenzoSensors is already checked, that handler enables and checks
            ' rbJ1939Protocol.
            rbCAN.Checked = True
            cbTerminatorRS485_2_CAN.Enabled = True
            cbTerminatorRS485_2_CAN.Checked = True
            '-----
            gbProtocolRS485_2_CAN.Enabled = True


            ' For type 2 this block runs after rbCAN and rbJ1939Protocol were checked, so they
            ' stay checked but become disabled.
            If iTipPribora = 2 Then
                gbRS485_1.Enabled = False
                rbCAN.Enabled = False
                rbJ1939Protocol.Enabled = False


            End If

        End If
    End Sub ' rbTenzoSensors_CheckedChanged

    Private Sub rbCAN_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbCAN.CheckedChanged
        Dim rbSender As RadioButton = CType(sender, RadioButton)
        If rbSender.Checked Then

            ' J1939 is selected only when rbTenzoSensors or rbSensorsCAN is checked. For any other
            ' mode, rbJ1939Protocol is left as it was.
            If rbTenzoSensors.Checked Then
                rbJ1939Protocol.Enabled = True
                rbJ1939Protocol.Checked = True
            ElseIf rbSensorsCAN.Checked Then
                rbJ1939Protocol.Enabled = True
                rbJ1939Protocol.Checked = True


            End If

            ' This runs on every check of rbCAN, so for type 2 rbCAN disables itself right after
            ' being selected.
            If iTipPribora = 2 Then
                gbRS485_1.Enabled = False
                rbCAN.Enabled = False
                rbJ1939Protocol.Enabled = False


            End If

        End If
    End Sub

    Private Sub rbSensorsCAN_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbSensorsCAN.CheckedChanged
        Dim rbSender As RadioButton = CType(sender, RadioButton)
        If rbSender.Checked Then
            ' This mode uses only the RS485-2/CAN group. K-line and RS485-1 are disabled, and only
            ' that group is passed to ClearCheck.
            gbKline.Enabled = False
            gbRS485_1.Enabled = False

            Call ClearCheck(gbRS485_2_CAN, False)
            gbRS485_2_CAN.Enabled = True
            rbCAN.Enabled = True
            ' Checking rbCAN runs rbCAN_CheckedChanged, which sees rbSensorsCAN checked and
            ' selects rbJ1939Protocol.
            rbCAN.Checked = True
            cbTerminatorRS485_2_CAN.Enabled = True
            cbTerminatorRS485_2_CAN.Checked = True
            gbProtocolRS485_2_CAN.Enabled = True

            If iTipPribora = 2 Then
                gbRS485_1.Enabled = False
                rbCAN.Enabled = False
                rbJ1939Protocol.Enabled = False


            End If
        End If
    End Sub

    Private Sub rbSystemWeight_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbSystemWeight.CheckedChanged
        Dim rbSender As RadioButton = CType(sender, RadioButton)
        If rbSender.Checked Then

            Call ClearCheck(gbInterfaces, False)

            gbKline.Enabled = True
            gbRS485_1.Enabled = True
            gbRS485_2_CAN.Enabled = True
            ' ____________ Клайн _____________________

            rbExternalNetworkKline.Enabled = True
            rbInternalNetworkKline.Enabled = True
            ' The K-line defaults to the internal network, while both RS485 ports default to the
            ' external one.
            rbInternalNetworkKline.Checked = True
            cbPodtagkaKline.Enabled = True
            cbPodtagkaKline.Checked = True
            gbProtocolKline.Enabled = True

            ' ____________ 485-1 _____________________

            rbInternalNetworkRS485_1.Enabled = True
            rbExternalNetworkRS485_1.Enabled = True
            rbExternalNetworkRS485_1.Checked = True
            cbPodtagkaRS485_1.Enabled = True
            cbTerminatorRS485_1.Enabled = True
            lbSpeedRS485_1.Enabled = True
            cbSpeedRS485_1.Enabled = True
            gbProtocolRS485_1.Enabled = True


            ' ____________ 485-2 _____________________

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
    End Sub

    Private Sub rbAnalogSensor_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbAnalogSensor.CheckedChanged
        Dim rbSender As RadioButton = CType(sender, RadioButton)
        If rbSender.Checked Then

            ' This uses the same three-way split on iTipPribora and iVerHard as the frequency
            ' handler.
            If iTipPribora = 1 Then

                Call ClearCheck(gbInterfaces, False)
                gbKline.Enabled = True
                ' Включаем аналоговый вход
                rbAnalogInput.Enabled = True
                lbSmeschenAnalog.Enabled = True
                cbSmeschenieAnalog.Enabled = True
                rbAnalogInput.Checked = True

                '*** Обновляем графики ***	
                If tsmRus.Checked = True Then
                    DTData.Columns(1).ColumnName = "Напряжение, В"
                    DTData.Columns(2).ColumnName = "Объем, л"

                End If
                If tsmEng.Checked = True Then
                    DTData.Columns(1).ColumnName = "Voltage, V"
                    DTData.Columns(2).ColumnName = "Volume, l"

                End If
                '******

            ElseIf iTipPribora = 2 And iVerHard < 10 Then

                Call ClearCheck(gbInterfaces, False)

                ' В этом режиме возможно использование только К-line
                gbKline.Enabled = True

                ' Включаем аналоговый вход
                rbAnalogInput.Enabled = True
                lbSmeschenAnalog.Enabled = True
                cbSmeschenieAnalog.Enabled = True
                rbAnalogInput.Checked = True

                '-------------------------------


                ' Обновляем настоящие интерфейсы связи 
                gbRS485_1.Enabled = True
                ' Only this branch opens RS485-1 and RS232 for the analog mode. The RS485-1
                ' pull-up and terminator stay disabled, while its speed and protocol are enabled.
                rbExternalNetworkRS485_1.Enabled = True
                rbExternalNetworkRS485_1.Checked = True

                cbPodtagkaRS485_1.Enabled = False
                cbTerminatorRS485_1.Enabled = False
                lbSpeedRS485_1.Enabled = True
                cbSpeedRS485_1.Enabled = True
                gbProtocolRS485_1.Enabled = True

                ' ------
                gbRS232.Enabled = True
                ' Enabling rbExternalNetworkRS232 lets the user reach
                ' rbExternalNetworkRS232_CheckedChanged, whose last branch handles rbAnalogSensor.
                rbExternalNetworkRS232.Enabled = True

                '*** Обновляем графики ***	
                If tsmRus.Checked = True Then
                    ' Only this branch labels voltage in millivolts. With iTipPribora = 2,
                    ' iVerHard = 5 gives "Voltage, mV", while iVerHard = 10 falls to Else and
                    ' gives "Voltage, V".
                    DTData.Columns(1).ColumnName = "Напряжение, мВ"
                    DTData.Columns(2).ColumnName = "Объем, л"

                End If
                If tsmEng.Checked = True Then
                    DTData.Columns(1).ColumnName = "Voltage, mV"
                    DTData.Columns(2).ColumnName = "Volume, l"

                End If
                '******

            Else
                ' В этом режиме возможно использование только К-line

                '___________ Отключаем интерфейсы связи ______________
                Call ClearCheck(gbKline, False)
                '___________ Отключаем интерфейсы связи ______________

                gbKline.Enabled = True

                rbAnalogInput.Enabled = True
                lbSmeschenAnalog.Enabled = True
                cbSmeschenieAnalog.Enabled = True
                ' This branch again passes only gbKline to ClearCheck, so it disables RS485
                ' explicitly below.
                rbAnalogInput.Checked = True

                gbRS485_1.Enabled = False

                gbRS485_2_CAN.Enabled = False

                If iTipPribora = 2 Then
                    gbRS485_1.Enabled = False
                    rbCAN.Enabled = False
                    rbJ1939Protocol.Enabled = False

                End If

                '*** Обновляем графики ***	
                If tsmRus.Checked = True Then
                    DTData.Columns(1).ColumnName = "Напряжение, В"
                    DTData.Columns(2).ColumnName = "Объем, л"

                End If
                If tsmEng.Checked = True Then
                    DTData.Columns(1).ColumnName = "Voltage, V"
                    DTData.Columns(2).ColumnName = "Volume, l"

                End If
                '******

            End If

        End If


    End Sub ' rbAnalogSensor_CheckedChanged

#End Region

#Region "--- Суммартор рк код сс --------------------------------------------------------------------------------------------------"

    ''' <summary>
    ''' When the RS232 external network is chosen in one of the listed modes, this handler unchecks
    ''' and greys out the RS485-1 external network along with its speed, pull-up, terminator and
    ''' protocol. It then enables the RS232 protocol group.
    ''' </summary>
    Private Sub rbExternalNetworkRS232_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbExternalNetworkRS232.CheckedChanged
        Dim rbSender As RadioButton = CType(sender, RadioButton)
        If rbSender.Checked Then

            ' Branches are tested in order, so rbSummator takes precedence. If none of the listed
            ' modes is checked, nothing changes.
            If rbSummator.Checked Then
                ' -------------------
                rbExternalNetworkRS485_1.Checked = False

                lbSpeedRS485_1.Enabled = False
                cbSpeedRS485_1.Enabled = False

                cbPodtagkaRS485_1.Enabled = False
                cbTerminatorRS485_1.Enabled = False

                gbProtocolRS485_1.Enabled = False


                ' Both summator branches lock the RS232 speed and default to ModBUS. The third
                ' branch leaves the RS232 speed controls untouched.
                lbSpeedRS232.Enabled = False
                cbSpeedRS232.Enabled = False

                gbProtocolRS232.Enabled = True
                rbModBUSProtocolRS232.Enabled = True
                rbModBUSProtocolRS232.Checked = True


            ElseIf rbSummator1rashod.Checked Then
                '  -----------------------
                rbExternalNetworkRS485_1.Checked = False

                lbSpeedRS485_1.Enabled = False
                cbSpeedRS485_1.Enabled = False

                cbPodtagkaRS485_1.Enabled = False
                cbTerminatorRS485_1.Enabled = False

                gbProtocolRS485_1.Enabled = False

                lbSpeedRS232.Enabled = False
                cbSpeedRS232.Enabled = False

                gbProtocolRS232.Enabled = True
                rbModBUSProtocolRS232.Enabled = True
                rbModBUSProtocolRS232.Checked = True


            ElseIf rbDifference01.Checked Or rbDifference02.Checked Or rbAnalogSensor.Checked Then
                ' --------------------
                rbExternalNetworkRS485_1.Checked = False

                lbSpeedRS485_1.Enabled = False
                cbSpeedRS485_1.Enabled = False

                cbPodtagkaRS485_1.Enabled = False
                cbTerminatorRS485_1.Enabled = False

                gbProtocolRS485_1.Enabled = False

                ' For these modes, a protocol button other than ModBUS is selected.
                gbProtocolRS232.Enabled = True
                rbOmnicommProtocolRS232.Enabled = True
                rbOmnicommProtocolRS232.Checked = True

            End If


        End If


    End Sub
#End Region

End Class
