Partial Class frmInpHari
    Inherits System.Windows.Forms.Form

    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents nudW As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblW As System.Windows.Forms.Label
    Friend WithEvents nudW4_1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblW4_1 As System.Windows.Forms.Label
    Friend WithEvents lblW4_2 As System.Windows.Forms.Label
    Friend WithEvents nudW4_2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnCheckW As System.Windows.Forms.Button
    Friend WithEvents lblW3 As System.Windows.Forms.Label
    Friend WithEvents lblW2 As System.Windows.Forms.Label
    Friend WithEvents lblW1 As System.Windows.Forms.Label
    Friend WithEvents txtSign As System.Windows.Forms.TextBox
    Friend WithEvents txtY As System.Windows.Forms.TextBox
    Friend WithEvents txtX As System.Windows.Forms.TextBox
    Friend WithEvents txtFL As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblL0 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents gbxHSize As System.Windows.Forms.GroupBox
    Friend WithEvents lblMHF1 As System.Windows.Forms.Label
    Friend WithEvents lblMHHariSize As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents lblW3_1 As System.Windows.Forms.Label
    Friend WithEvents lblW2_1 As System.Windows.Forms.Label
    Friend WithEvents lblW4 As System.Windows.Forms.Label
    Friend WithEvents nudW1_1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblW1_1 As System.Windows.Forms.Label
    Friend WithEvents lblW1_2 As System.Windows.Forms.Label
    Friend WithEvents nudW1_2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkW4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkW3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkW2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkW1 As System.Windows.Forms.CheckBox
    Friend WithEvents nudW3_1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudW2_1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblW_1 As System.Windows.Forms.Label
    Friend WithEvents btnConsider As System.Windows.Forms.Button
    Friend WithEvents picHariSyubetu As System.Windows.Forms.PictureBox
    Friend WithEvents cmbSyubetu As EGRing3.ComboBoxEx
    Friend WithEvents cmbSetugou As EGRing3.ComboBoxEx
    Friend WithEvents cmbMFf As EGRing3.ComboBoxEx
    Friend WithEvents chkSoutai As System.Windows.Forms.CheckBox
    Friend WithEvents btnAddRing As System.Windows.Forms.Button
    Friend WithEvents cmbRFf As EGRing3.ComboBoxEx

End Class
