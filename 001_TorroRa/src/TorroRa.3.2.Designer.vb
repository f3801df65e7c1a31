Partial Class TorroRa
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents rbDatP As System.Windows.Forms.RadioButton
    Friend WithEvents rbDatG As System.Windows.Forms.RadioButton
    Friend WithEvents rbDatNot As System.Windows.Forms.RadioButton
    Friend WithEvents cbIndPeregruza As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents rbKline1Rasxod As System.Windows.Forms.RadioButton
    Friend WithEvents rbSummModbusProt As System.Windows.Forms.RadioButton
    Friend WithEvents rbSummOmnicomProt As System.Windows.Forms.RadioButton
    Friend WithEvents rbSummKLineProt As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents rbRS232On As System.Windows.Forms.RadioButton
    Friend WithEvents rbRS485On As System.Windows.Forms.RadioButton
    Friend WithEvents rbKLineOn As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents rbRS485OnOut As System.Windows.Forms.RadioButton
    Friend WithEvents rbRS232OnOut As System.Windows.Forms.RadioButton
    Friend WithEvents rbKLineOnOut As System.Windows.Forms.RadioButton
    Friend WithEvents cbSpeedRS485 As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
End Class
