Option Strict Off
Option Explicit On

' Период по умолчанию для окон с датами (set_perN): PRadioValue 0 - без начальной даты,
' 1 - сегодня, 2 - последние PQuantityDay дней, 3 - текущий месяц, 4 - период PDatePeriod1..2.
' Сохраняется в реестре под name163-name166.
Public Class frmSavePeriod

    ''' <summary>
    ''' Any PRadioValue other than "1" to "4", including "0" or an empty value, selects
    ''' RadioButton0, so an unknown setting falls back to no start date.
    ''' </summary>
    Private Sub frmSavePeriod_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Select Case PRadioValue
            Case "1" : RadioButton1.Checked = True
            Case "2" : RadioButton2.Checked = True
            Case "3" : RadioButton3.Checked = True
            Case "4" : RadioButton4.Checked = True
            Case Else : RadioButton0.Checked = True
        End Select
        nudDay.Value = PQuantityDay
        ' A period text that is empty or not a date leaves the picker at its current value instead
        ' of throwing in CDate.
        If IsDate(PDatePeriod1) Then dtp1.Value = CDate(PDatePeriod1)
        If IsDate(PDatePeriod2) Then dtp2.Value = CDate(PDatePeriod2)
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If RadioButton0.Checked Then PRadioValue = "0"
        If RadioButton1.Checked Then PRadioValue = "1"
        If RadioButton2.Checked Then PRadioValue = "2"
        If RadioButton3.Checked Then PRadioValue = "3"
        If RadioButton4.Checked Then PRadioValue = "4"
        PQuantityDay = CInt(nudDay.Value)
        ' Dates are kept as short-date text in the current culture, which IsDate and CDate read
        ' back on the next load.
        PDatePeriod1 = dtp1.Value.ToShortDateString
        PDatePeriod2 = dtp2.Value.ToShortDateString
        ' All four values are saved whatever option is chosen, so the day count and dates survive
        ' a switch to another option.
        SaveSetting(MyName, MySection, name163, PRadioValue)
        SaveSetting(MyName, MySection, name164, PDatePeriod1)
        SaveSetting(MyName, MySection, name165, PDatePeriod2)
        SaveSetting(MyName, MySection, name166, PQuantityDay.ToString)
        ' Setting DialogResult lets the caller tell OK from a cancelled dialog.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class
