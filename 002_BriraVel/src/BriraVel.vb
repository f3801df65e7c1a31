Imports System
Imports System.IO.Ports
Imports System.Threading
Imports Microsoft.VisualBasic
Imports System.Windows.Forms
Imports Steema.TeeChart.Styles
Imports System.Resources

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class BriraVel
  Inherits System.Windows.Forms.Form

  Dim iPage As Integer
  Dim DTKoef As DataTable
  Dim DTKoefFile As DataTable
  Dim iKontrolAdresa As Integer

  Dim iKolFF As Integer
  Dim iKolTab As Integer
  Dim sTemperaturaTar As Single ' Температура при которой производится Сброс таблиц коэффициентов тарировки
  Dim uiPorogFiltr As UInt32 ' Значение порога фильтра
  ''' <summary>
  ''' These selections are Integer, while the fields above are UInt32. Assigning a UInt32 above
  ''' 2147483647 to one of them throws OverflowException.
  ''' </summary>
  Dim uiDetektorTest As Integer ' Выбраный детектор при выборе таблицы наработки
  Dim uiDetektorTermoTest As Integer ' Выбраный детектор при выборе таблицы Термосопротивлений
  Dim uiDetektorKalibrTest As Integer ' Выбраный детектор при выборе таблицы Калибровочных коэф.
  Dim uiPorogTest As Integer ' Выбраный порог для выбранного детектора выбора таблицы
  Dim uiPorogDatIinF As Integer ' Выбраный порог для выбранного детектораввода таблицы
  Dim sObem As Single ' Выбранный объем для выбора таблицы объема
  Dim sUOut As Single ' Выбранная мощность для выбора таблицы выходого напряжения
  Dim sFOut As Single ' Выбранная частота для выбора таблицы выходной частоты
  Dim iTipPribora As Integer ' Тип прибора
  Dim iVerHard As Integer ' Версия аппаратуры
  Dim iVerLoader As Integer ' Версия загрузчика
  Dim iVerFirmWare As Integer ' Версия программы
  Dim iVerProtokol As Integer ' Версия протокола обмена
  Dim iVerConfig As Integer ' Версия конфигурации
  Dim uiPeriodTemper As UInt32 ' Период опроса температуры проверка 1
  Dim uiPeriodTay As UInt32 'Период опроса тайм-аут. проверка1
#Region " Windows Form Designer generated code "

  ' Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

#End Region

End Class
