Partial Class TorroRa
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnKonfig As System.Windows.Forms.Button
    Friend WithEvents lbTipPribora As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rbFin As System.Windows.Forms.RadioButton
    Friend WithEvents rbKline As System.Windows.Forms.RadioButton
    Friend WithEvents cbPodUpit As System.Windows.Forms.CheckBox
    Friend WithEvents rbUin As System.Windows.Forms.RadioButton
    Friend WithEvents btnDownZapis As System.Windows.Forms.Button
    Friend WithEvents btnAppZapis As System.Windows.Forms.Button
    Friend WithEvents cbUkorrIn As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents rbPulsInput As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents cbKoeffDifNom As System.Windows.Forms.ComboBox
    Friend WithEvents cbKoeffDifPeregr As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbKoeffDifXX As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
