Partial Class TorroRa
    Inherits System.Windows.Forms.Form

    Friend WithEvents cbLoadAllFura As System.Windows.Forms.ComboBox
    Friend WithEvents cbAxle6 As System.Windows.Forms.ComboBox
    Friend WithEvents cbAxle5 As System.Windows.Forms.ComboBox
    Friend WithEvents cbAxle4 As System.Windows.Forms.ComboBox
    Friend WithEvents cbAxle3 As System.Windows.Forms.ComboBox
    Friend WithEvents cbAxle2 As System.Windows.Forms.ComboBox
    Friend WithEvents cbAxle1 As System.Windows.Forms.ComboBox
    Friend WithEvents lbCargoPricep As System.Windows.Forms.Label
    Friend WithEvents lbCargo As System.Windows.Forms.Label
    Friend WithEvents lbLoadPricep As System.Windows.Forms.Label
    Friend WithEvents lbLoadAllFura As System.Windows.Forms.Label
    Friend WithEvents lbAxle6 As System.Windows.Forms.Label
    Friend WithEvents lbAxle5 As System.Windows.Forms.Label
    Friend WithEvents lbAxle4 As System.Windows.Forms.Label
    Friend WithEvents lbAxle3 As System.Windows.Forms.Label
    Friend WithEvents lbAxle2 As System.Windows.Forms.Label
    Friend WithEvents lbAxle1 As System.Windows.Forms.Label
    Friend WithEvents tbDelay As System.Windows.Forms.TextBox
    Friend WithEvents tbPeridGroup As System.Windows.Forms.TextBox
    Friend WithEvents lbDelay As System.Windows.Forms.Label
    Friend WithEvents lbPeriodGroup As System.Windows.Forms.Label
    Friend WithEvents cbAutoVydacha As System.Windows.Forms.CheckBox
    Friend WithEvents btnSaveDataImp As System.Windows.Forms.Button
    Friend WithEvents btnReReadImp As System.Windows.Forms.Button
    Friend WithEvents btnSaveDataDif As System.Windows.Forms.Button
    Friend WithEvents btnSaveDataWeight As System.Windows.Forms.Button
    Friend WithEvents btnReReadWeight As System.Windows.Forms.Button
    Friend WithEvents cbTipPribora As System.Windows.Forms.ComboBox
    Friend WithEvents gbRS232 As System.Windows.Forms.GroupBox
    Friend WithEvents cbSpeedRS232 As System.Windows.Forms.ComboBox
    Friend WithEvents lbSpeedRS232 As System.Windows.Forms.Label
    Friend WithEvents gbProtocolRS232 As System.Windows.Forms.GroupBox
    Friend WithEvents rbModBUSProtocolRS232 As System.Windows.Forms.RadioButton
    Friend WithEvents rbOmnicommProtocolRS232 As System.Windows.Forms.RadioButton
    Friend WithEvents rbKlineProtocolRS232 As System.Windows.Forms.RadioButton
    Friend WithEvents rbExternalNetworkRS232 As System.Windows.Forms.RadioButton
    Friend WithEvents rbInternalNetworkRS232 As System.Windows.Forms.RadioButton
End Class
