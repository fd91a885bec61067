Partial Class FmDef
    Inherits System.Windows.Forms.Form

    Public WithEvents EnHold As System.Windows.Forms.NumericUpDown
    Public WithEvents EnRate As System.Windows.Forms.NumericUpDown
    Public WithEvents EnRate2 As System.Windows.Forms.NumericUpDown
    Public WithEvents EnSets As System.Windows.Forms.NumericUpDown
    Friend WithEvents EnRepetitions As System.Windows.Forms.NumericUpDown
    Public WithEvents RBYoga As System.Windows.Forms.RadioButton
    Public WithEvents RBPlyometrics As System.Windows.Forms.RadioButton
    Public WithEvents RBDynamic As System.Windows.Forms.RadioButton
    Public WithEvents RBStatic As System.Windows.Forms.RadioButton

End Class
