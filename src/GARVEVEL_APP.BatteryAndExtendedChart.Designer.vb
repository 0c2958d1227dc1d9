Partial Class GARVEVEL_APP
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label_rev As System.Windows.Forms.Label
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents Chart_BAT As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents Timer6 As System.Windows.Forms.Timer
    Friend WithEvents Timer_Sleep As System.Windows.Forms.Timer
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxAlt As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxPRE As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxTMP As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxSPE As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxACC As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxBAT As System.Windows.Forms.CheckBox

End Class
