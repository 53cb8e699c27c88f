Partial Class mFrmDENP_GET
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblTITLE As System.Windows.Forms.Label
    Friend WithEvents pnlHead As System.Windows.Forms.Panel
    Friend WithEvents CntFP As cntFkeyPanel86.cntFkeyPanel86
    Friend WithEvents txtDENP_T As NnsTextBox.NnsTextBox
    Friend WithEvents txtDENP_F As NnsTextBox.NnsTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblDENP As System.Windows.Forms.Label
    Friend WithEvents lblCond1_T_Nm As System.Windows.Forms.Label
    Friend WithEvents txtCond1_T As NnsTextBox.NnsTextBox
    Friend WithEvents txtCond1_F As NnsTextBox.NnsTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblCond As System.Windows.Forms.Label
    Friend WithEvents lblTENPO_T_Nm As System.Windows.Forms.Label
    Friend WithEvents txtTenpo_T As NnsTextBox.NnsTextBox
    Friend WithEvents lblTENPO_F_Nm As System.Windows.Forms.Label
    Friend WithEvents txtTenpo_F As NnsTextBox.NnsTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblTENPO As System.Windows.Forms.Label
    Friend WithEvents lbl_1 As System.Windows.Forms.Label
    Friend WithEvents lblKUBN As System.Windows.Forms.Label
    Friend WithEvents txtSDate_T As NnsTextBox.NnsTextBox
    Friend WithEvents txtSDate_F As NnsTextBox.NnsTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblSDate As System.Windows.Forms.Label
    Friend WithEvents txtDDate_T As NnsTextBox.NnsTextBox
    Friend WithEvents txtDDate_F As NnsTextBox.NnsTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblDDate As System.Windows.Forms.Label
    Friend WithEvents lblTANTO_T_Nm As System.Windows.Forms.Label
    Friend WithEvents txtTANTO_T As NnsTextBox.NnsTextBox
    Friend WithEvents lblTANTO_F_Nm As System.Windows.Forms.Label
    Friend WithEvents txtTANTO_F As NnsTextBox.NnsTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblTANTO As System.Windows.Forms.Label
    Friend WithEvents mrsDENP As GrapeCity.Win.ElTabelle.MultiRowSheet
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboDENP As ComboBox
    Friend WithEvents cboKUBN_T As System.Windows.Forms.ComboBox
    Private WithEvents cboKUBN_F As System.Windows.Forms.ComboBox
    Friend WithEvents lblCond1_F_Nm As System.Windows.Forms.Label
    Friend WithEvents txtHTNO_T As NnsTextBox.NnsTextBox
End Class
