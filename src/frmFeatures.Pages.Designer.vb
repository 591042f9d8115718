Partial Class frmFeatures
    Inherits System.Windows.Forms.Form


    Friend WithEvents radOut1 As System.Windows.Forms.RadioButton
    Friend WithEvents txtOutEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents lAvailableOut As System.Windows.Forms.Label
    Friend WithEvents chkOutEmail As System.Windows.Forms.CheckBox
    Friend WithEvents txtBusyExclude3 As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents lBusy As System.Windows.Forms.Label
    Friend WithEvents txtBusyForward As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents txtUnavailForward As System.Windows.Forms.TextBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents lUnavailable As System.Windows.Forms.Label
    Friend WithEvents radUnavail2 As System.Windows.Forms.RadioButton
    Friend WithEvents radUnavail1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents txtBusyExclude1 As System.Windows.Forms.TextBox
    Friend WithEvents txtBusyExclude2 As System.Windows.Forms.TextBox
    Friend WithEvents txtUnavailExclude1 As System.Windows.Forms.TextBox
    Friend WithEvents txtUnavailExclude2 As System.Windows.Forms.TextBox
    Friend WithEvents txtUnavailExclude3 As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents txtForwardNoAnsRings As System.Windows.Forms.TextBox
    Friend WithEvents lForwardNoAnsSecs As System.Windows.Forms.Label
    Friend WithEvents colDiversionInhibit As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colAnswerConfirm As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colCallControl As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents TabPage10 As System.Windows.Forms.TabPage
    Friend WithEvents txtNewPassword2 As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents txtNewPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents txtOldPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents lblPasswordImg As System.Windows.Forms.Label
    Friend WithEvents TabPage2a As System.Windows.Forms.TabPage
    Friend WithEvents chkAuto As System.Windows.Forms.CheckBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents lOutgoingText As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents radOutgoingMatch1 As System.Windows.Forms.RadioButton
    Friend WithEvents radOutgoingMatch2 As System.Windows.Forms.RadioButton
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents grdOutgoing As System.Windows.Forms.DataGridView
    Friend WithEvents chkAutoShow As System.Windows.Forms.CheckBox
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lOutNumber As System.Windows.Forms.Label

End Class
