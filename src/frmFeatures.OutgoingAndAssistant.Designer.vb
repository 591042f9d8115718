Partial Class frmFeatures
    Inherits System.Windows.Forms.Form

    Friend WithEvents Column0 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents TabPage9 As System.Windows.Forms.TabPage
    Friend WithEvents txtPaTo As System.Windows.Forms.TextBox
    Friend WithEvents chkPaEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents chkPaRingSplash As System.Windows.Forms.CheckBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents cmbPaAvailability As System.Windows.Forms.ComboBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents chkPaTransferEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents dtPaUntilDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtPaUntilTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkPaUntilEnabled As System.Windows.Forms.CheckBox

End Class
