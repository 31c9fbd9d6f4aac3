<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.optUS2003 = New System.Windows.Forms.RadioButton
        Me.optUS2006 = New System.Windows.Forms.RadioButton
        Me.optUS2007 = New System.Windows.Forms.RadioButton
        Me.optUS2008 = New System.Windows.Forms.RadioButton
        Me.optCA2006 = New System.Windows.Forms.RadioButton
        Me.optCA2007 = New System.Windows.Forms.RadioButton
        Me.optCA2008 = New System.Windows.Forms.RadioButton
        Me.gbTransactions = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmbSavedReportNames = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.btnDD = New System.Windows.Forms.Button
        Me.lblSelectedRpt = New System.Windows.Forms.Label
        Me.grdSavedRpts = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.grpFilterQBCompany = New System.Windows.Forms.GroupBox
        Me.chkClass = New System.Windows.Forms.CheckBox
        Me.cboClasses = New System.Windows.Forms.ComboBox
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.chkList = New System.Windows.Forms.CheckBox
        Me.btnList = New Infragistics.Win.Misc.UltraButton
        Me.btnListDD = New Infragistics.Win.Misc.UltraButton
        Me.chklCustomer = New System.Windows.Forms.CheckedListBox
        Me.chklEmployee = New System.Windows.Forms.CheckedListBox
        Me.chklVendor = New System.Windows.Forms.CheckedListBox
        Me.gbEmail = New System.Windows.Forms.GroupBox
        Me.chkEmail = New System.Windows.Forms.CheckBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtTo = New System.Windows.Forms.TextBox
        Me.btnEmailDetails = New Infragistics.Win.Misc.UltraButton
        Me.gbFax = New System.Windows.Forms.GroupBox
        Me.chkFax = New System.Windows.Forms.CheckBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtFax = New System.Windows.Forms.TextBox
        Me.btnFax = New Infragistics.Win.Misc.UltraButton
        Me.gbAutoRun = New System.Windows.Forms.GroupBox
        Me.chkFTP = New System.Windows.Forms.CheckBox
        Me.lblFTP = New System.Windows.Forms.Label
        Me.btnFTP = New Infragistics.Win.Misc.UltraButton
        Me.chkWeb = New System.Windows.Forms.CheckBox
        Me.lblWeb = New System.Windows.Forms.Label
        Me.btnWeb = New Infragistics.Win.Misc.UltraButton
        Me.gbColumns = New System.Windows.Forms.GroupBox
        Me.optDoc = New System.Windows.Forms.RadioButton
        Me.optPDF = New System.Windows.Forms.RadioButton
        Me.optXML = New System.Windows.Forms.RadioButton
        Me.optHTML = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.cmdServerSettings = New Infragistics.Win.Misc.UltraButton
        Me.stMain = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel
        Me.pdFax = New System.Windows.Forms.PrintDialog
        Me.MAPISession = New AxMSMAPI.AxMAPISession
        Me.MAPIMessages = New AxMSMAPI.AxMAPIMessages
        Me.ttfrmMain = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        Me.GroupBox1.Text = "Edition"
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Size = New System.Drawing.Size(360, 75)
        Me.Controls.Add(Me.GroupBox1)
        Me.optUS2003.Text = "US 2003"
        Me.optUS2003.Location = New System.Drawing.Point(10, 20)
        Me.optUS2003.Size = New System.Drawing.Size(80, 20)
        Me.GroupBox1.Controls.Add(Me.optUS2003)
        Me.optUS2006.Text = "US 2006"
        Me.optUS2006.Location = New System.Drawing.Point(95, 20)
        Me.optUS2006.Size = New System.Drawing.Size(80, 20)
        Me.GroupBox1.Controls.Add(Me.optUS2006)
        Me.optUS2007.Text = "US 2007"
        Me.optUS2007.Location = New System.Drawing.Point(180, 20)
        Me.optUS2007.Size = New System.Drawing.Size(80, 20)
        Me.GroupBox1.Controls.Add(Me.optUS2007)
        Me.optUS2008.Text = "US 2008"
        Me.optUS2008.Location = New System.Drawing.Point(265, 20)
        Me.optUS2008.Size = New System.Drawing.Size(80, 20)
        Me.GroupBox1.Controls.Add(Me.optUS2008)
        Me.optCA2006.Text = "CA 2006"
        Me.optCA2006.Location = New System.Drawing.Point(95, 45)
        Me.optCA2006.Size = New System.Drawing.Size(80, 20)
        Me.GroupBox1.Controls.Add(Me.optCA2006)
        Me.optCA2007.Text = "CA 2007"
        Me.optCA2007.Location = New System.Drawing.Point(180, 45)
        Me.optCA2007.Size = New System.Drawing.Size(80, 20)
        Me.GroupBox1.Controls.Add(Me.optCA2007)
        Me.optCA2008.Text = "CA 2008"
        Me.optCA2008.Location = New System.Drawing.Point(265, 45)
        Me.optCA2008.Size = New System.Drawing.Size(80, 20)
        Me.GroupBox1.Controls.Add(Me.optCA2008)
        Me.gbTransactions.Text = "Saved Reports"
        Me.gbTransactions.Location = New System.Drawing.Point(12, 95)
        Me.gbTransactions.Size = New System.Drawing.Size(360, 250)
        Me.Controls.Add(Me.gbTransactions)
        Me.Label2.Text = "Saved report"
        Me.Label2.Location = New System.Drawing.Point(10, 22)
        Me.Label2.Size = New System.Drawing.Size(80, 20)
        Me.gbTransactions.Controls.Add(Me.Label2)
        Me.cmbSavedReportNames.Location = New System.Drawing.Point(95, 20)
        Me.cmbSavedReportNames.Size = New System.Drawing.Size(220, 21)
        Me.gbTransactions.Controls.Add(Me.cmbSavedReportNames)
        Me.btnDD.Text = "..."
        Me.btnDD.Location = New System.Drawing.Point(320, 19)
        Me.btnDD.Size = New System.Drawing.Size(30, 23)
        Me.gbTransactions.Controls.Add(Me.btnDD)
        Me.lblSelectedRpt.Text = "Selected report"
        Me.lblSelectedRpt.Location = New System.Drawing.Point(10, 50)
        Me.lblSelectedRpt.Size = New System.Drawing.Size(340, 20)
        Me.gbTransactions.Controls.Add(Me.lblSelectedRpt)
        Me.grdSavedRpts.Location = New System.Drawing.Point(10, 75)
        Me.grdSavedRpts.Size = New System.Drawing.Size(340, 165)
        Me.gbTransactions.Controls.Add(Me.grdSavedRpts)
        Me.grpFilterQBCompany.Text = "QuickBooks Company Filter"
        Me.grpFilterQBCompany.Location = New System.Drawing.Point(12, 355)
        Me.grpFilterQBCompany.Size = New System.Drawing.Size(360, 55)
        Me.Controls.Add(Me.grpFilterQBCompany)
        Me.chkClass.Text = "Class"
        Me.chkClass.Location = New System.Drawing.Point(10, 22)
        Me.chkClass.Size = New System.Drawing.Size(70, 20)
        Me.grpFilterQBCompany.Controls.Add(Me.chkClass)
        Me.cboClasses.Location = New System.Drawing.Point(85, 20)
        Me.cboClasses.Size = New System.Drawing.Size(265, 21)
        Me.grpFilterQBCompany.Controls.Add(Me.cboClasses)
        Me.GroupBox11.Text = "Lists"
        Me.GroupBox11.Location = New System.Drawing.Point(12, 420)
        Me.GroupBox11.Size = New System.Drawing.Size(360, 150)
        Me.Controls.Add(Me.GroupBox11)
        Me.chkList.Text = "List"
        Me.chkList.Location = New System.Drawing.Point(10, 20)
        Me.chkList.Size = New System.Drawing.Size(60, 20)
        Me.GroupBox11.Controls.Add(Me.chkList)
        Me.btnList.Text = "List"
        Me.btnList.Location = New System.Drawing.Point(80, 18)
        Me.btnList.Size = New System.Drawing.Size(80, 23)
        Me.GroupBox11.Controls.Add(Me.btnList)
        Me.btnListDD.Text = "..."
        Me.btnListDD.Location = New System.Drawing.Point(165, 18)
        Me.btnListDD.Size = New System.Drawing.Size(30, 23)
        Me.GroupBox11.Controls.Add(Me.btnListDD)
        Me.chklCustomer.Location = New System.Drawing.Point(10, 50)
        Me.chklCustomer.Size = New System.Drawing.Size(110, 90)
        Me.GroupBox11.Controls.Add(Me.chklCustomer)
        Me.chklEmployee.Location = New System.Drawing.Point(125, 50)
        Me.chklEmployee.Size = New System.Drawing.Size(110, 90)
        Me.GroupBox11.Controls.Add(Me.chklEmployee)
        Me.chklVendor.Location = New System.Drawing.Point(240, 50)
        Me.chklVendor.Size = New System.Drawing.Size(110, 90)
        Me.GroupBox11.Controls.Add(Me.chklVendor)
        Me.gbEmail.Text = "Email"
        Me.gbEmail.Location = New System.Drawing.Point(385, 12)
        Me.gbEmail.Size = New System.Drawing.Size(360, 80)
        Me.Controls.Add(Me.gbEmail)
        Me.chkEmail.Text = "Email"
        Me.chkEmail.Location = New System.Drawing.Point(10, 20)
        Me.chkEmail.Size = New System.Drawing.Size(60, 20)
        Me.gbEmail.Controls.Add(Me.chkEmail)
        Me.Label5.Text = "To"
        Me.Label5.Location = New System.Drawing.Point(75, 22)
        Me.Label5.Size = New System.Drawing.Size(30, 20)
        Me.gbEmail.Controls.Add(Me.Label5)
        Me.txtTo.Location = New System.Drawing.Point(105, 20)
        Me.txtTo.Size = New System.Drawing.Size(160, 20)
        Me.gbEmail.Controls.Add(Me.txtTo)
        Me.btnEmailDetails.Text = "Details"
        Me.btnEmailDetails.Location = New System.Drawing.Point(270, 18)
        Me.btnEmailDetails.Size = New System.Drawing.Size(80, 23)
        Me.gbEmail.Controls.Add(Me.btnEmailDetails)
        Me.gbFax.Text = "Fax"
        Me.gbFax.Location = New System.Drawing.Point(385, 100)
        Me.gbFax.Size = New System.Drawing.Size(360, 55)
        Me.Controls.Add(Me.gbFax)
        Me.chkFax.Text = "Fax"
        Me.chkFax.Location = New System.Drawing.Point(10, 20)
        Me.chkFax.Size = New System.Drawing.Size(50, 20)
        Me.gbFax.Controls.Add(Me.chkFax)
        Me.Label11.Text = "Fax number"
        Me.Label11.Location = New System.Drawing.Point(65, 22)
        Me.Label11.Size = New System.Drawing.Size(70, 20)
        Me.gbFax.Controls.Add(Me.Label11)
        Me.txtFax.Location = New System.Drawing.Point(140, 20)
        Me.txtFax.Size = New System.Drawing.Size(125, 20)
        Me.gbFax.Controls.Add(Me.txtFax)
        Me.btnFax.Text = "Fax"
        Me.btnFax.Location = New System.Drawing.Point(270, 18)
        Me.btnFax.Size = New System.Drawing.Size(80, 23)
        Me.gbFax.Controls.Add(Me.btnFax)
        Me.gbAutoRun.Text = "Auto Run"
        Me.gbAutoRun.Location = New System.Drawing.Point(385, 165)
        Me.gbAutoRun.Size = New System.Drawing.Size(360, 80)
        Me.Controls.Add(Me.gbAutoRun)
        Me.chkFTP.Text = "FTP"
        Me.chkFTP.Location = New System.Drawing.Point(10, 20)
        Me.chkFTP.Size = New System.Drawing.Size(50, 20)
        Me.gbAutoRun.Controls.Add(Me.chkFTP)
        Me.lblFTP.Text = "FTP site"
        Me.lblFTP.Location = New System.Drawing.Point(65, 22)
        Me.lblFTP.Size = New System.Drawing.Size(200, 20)
        Me.gbAutoRun.Controls.Add(Me.lblFTP)
        Me.btnFTP.Text = "FTP"
        Me.btnFTP.Location = New System.Drawing.Point(270, 18)
        Me.btnFTP.Size = New System.Drawing.Size(80, 23)
        Me.gbAutoRun.Controls.Add(Me.btnFTP)
        Me.chkWeb.Text = "Web"
        Me.chkWeb.Location = New System.Drawing.Point(10, 48)
        Me.chkWeb.Size = New System.Drawing.Size(50, 20)
        Me.gbAutoRun.Controls.Add(Me.chkWeb)
        Me.lblWeb.Text = "Web site"
        Me.lblWeb.Location = New System.Drawing.Point(65, 50)
        Me.lblWeb.Size = New System.Drawing.Size(200, 20)
        Me.gbAutoRun.Controls.Add(Me.lblWeb)
        Me.btnWeb.Text = "Web"
        Me.btnWeb.Location = New System.Drawing.Point(270, 46)
        Me.btnWeb.Size = New System.Drawing.Size(80, 23)
        Me.gbAutoRun.Controls.Add(Me.btnWeb)
        Me.gbColumns.Text = "Format"
        Me.gbColumns.Location = New System.Drawing.Point(385, 255)
        Me.gbColumns.Size = New System.Drawing.Size(360, 55)
        Me.Controls.Add(Me.gbColumns)
        Me.optDoc.Text = "DOC"
        Me.optDoc.Location = New System.Drawing.Point(10, 20)
        Me.optDoc.Size = New System.Drawing.Size(80, 20)
        Me.gbColumns.Controls.Add(Me.optDoc)
        Me.optPDF.Text = "PDF"
        Me.optPDF.Location = New System.Drawing.Point(95, 20)
        Me.optPDF.Size = New System.Drawing.Size(80, 20)
        Me.gbColumns.Controls.Add(Me.optPDF)
        Me.optXML.Text = "XML"
        Me.optXML.Location = New System.Drawing.Point(180, 20)
        Me.optXML.Size = New System.Drawing.Size(80, 20)
        Me.gbColumns.Controls.Add(Me.optXML)
        Me.optHTML.Text = "HTML"
        Me.optHTML.Location = New System.Drawing.Point(265, 20)
        Me.optHTML.Size = New System.Drawing.Size(80, 20)
        Me.gbColumns.Controls.Add(Me.optHTML)
        Me.GroupBox2.Text = "Server"
        Me.GroupBox2.Location = New System.Drawing.Point(385, 320)
        Me.GroupBox2.Size = New System.Drawing.Size(360, 55)
        Me.Controls.Add(Me.GroupBox2)
        Me.Label12.Text = "QuickBooks connection"
        Me.Label12.Location = New System.Drawing.Point(10, 22)
        Me.Label12.Size = New System.Drawing.Size(150, 20)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.cmdServerSettings.Text = "Server Settings"
        Me.cmdServerSettings.Location = New System.Drawing.Point(240, 18)
        Me.cmdServerSettings.Size = New System.Drawing.Size(110, 23)
        Me.GroupBox2.Controls.Add(Me.cmdServerSettings)
        Me.ToolStripStatusLabel.Text = "Ready"
        Me.stMain.Items.Add(Me.ToolStripStatusLabel)
        Me.Controls.Add(Me.stMain)
        Me.Text = "AutoReporter2008"
        Me.ClientSize = New System.Drawing.Size(760, 605)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents optUS2003 As System.Windows.Forms.RadioButton
    Friend WithEvents chkEmail As System.Windows.Forms.CheckBox
    Friend WithEvents chkFax As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtTo As System.Windows.Forms.TextBox
    Friend WithEvents btnEmailDetails As Infragistics.Win.Misc.UltraButton
    Friend WithEvents chkWeb As System.Windows.Forms.CheckBox
    Friend WithEvents chkFTP As System.Windows.Forms.CheckBox
    Friend WithEvents btnFax As Infragistics.Win.Misc.UltraButton
    Friend WithEvents txtFax As System.Windows.Forms.TextBox
    Friend WithEvents optDoc As System.Windows.Forms.RadioButton
    Friend WithEvents optPDF As System.Windows.Forms.RadioButton
    Friend WithEvents optXML As System.Windows.Forms.RadioButton
    Friend WithEvents optHTML As System.Windows.Forms.RadioButton
    Friend WithEvents gbTransactions As System.Windows.Forms.GroupBox
    Friend WithEvents gbAutoRun As System.Windows.Forms.GroupBox
    Friend WithEvents gbFax As System.Windows.Forms.GroupBox
    Friend WithEvents gbEmail As System.Windows.Forms.GroupBox
    Friend WithEvents gbColumns As System.Windows.Forms.GroupBox
    Friend WithEvents btnFTP As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnWeb As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lblFTP As System.Windows.Forms.Label
    Friend WithEvents lblWeb As System.Windows.Forms.Label
    Friend WithEvents ttfrmMain As System.Windows.Forms.ToolTip
    Friend WithEvents pdFax As System.Windows.Forms.PrintDialog
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents grpFilterQBCompany As System.Windows.Forms.GroupBox
    Friend WithEvents cmbSavedReportNames As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents grdSavedRpts As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents btnDD As System.Windows.Forms.Button
    Friend WithEvents lblSelectedRpt As System.Windows.Forms.Label
    Friend WithEvents chkClass As System.Windows.Forms.CheckBox
    Friend WithEvents cboClasses As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents chkList As System.Windows.Forms.CheckBox
    Friend WithEvents btnList As Infragistics.Win.Misc.UltraButton
    Friend WithEvents chklCustomer As System.Windows.Forms.CheckedListBox
    Friend WithEvents chklEmployee As System.Windows.Forms.CheckedListBox
    Friend WithEvents chklVendor As System.Windows.Forms.CheckedListBox
    Friend WithEvents btnListDD As Infragistics.Win.Misc.UltraButton
    Friend WithEvents optCA2006 As System.Windows.Forms.RadioButton
    Friend WithEvents optUS2006 As System.Windows.Forms.RadioButton
    Friend WithEvents MAPISession As AxMSMAPI.AxMAPISession
    Friend WithEvents MAPIMessages As AxMSMAPI.AxMAPIMessages
    Friend WithEvents optCA2007 As System.Windows.Forms.RadioButton
    Friend WithEvents optUS2007 As System.Windows.Forms.RadioButton
    Friend WithEvents stMain As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents optCA2008 As System.Windows.Forms.RadioButton
    Friend WithEvents optUS2008 As System.Windows.Forms.RadioButton
    Friend WithEvents cmdServerSettings As Infragistics.Win.Misc.UltraButton

End Class
