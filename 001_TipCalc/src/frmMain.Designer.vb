<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Private mainMenu1 As System.Windows.Forms.MainMenu

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.mainMenu1 = New System.Windows.Forms.MainMenu()
        Me.mnuCalculate = New System.Windows.Forms.MenuItem()
        Me.mnuMenu = New System.Windows.Forms.MenuItem()
        Me.mnuRegister = New System.Windows.Forms.MenuItem()
        Me.mnuAbout = New System.Windows.Forms.MenuItem()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cbTip = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtSubTotal = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.nudNumPeople = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtTotalPerPerson = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtTipPerPerson = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtTotalCheck = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtTotalTip = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.pnlMain.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'mainMenu1
        '
        Me.mainMenu1.MenuItems.Add(Me.mnuCalculate)
        Me.mainMenu1.MenuItems.Add(Me.mnuMenu)
        '
        'mnuCalculate
        '
        Me.mnuCalculate.Text = "Calculate"
        '
        'mnuMenu
        '
        Me.mnuMenu.MenuItems.Add(Me.mnuRegister)
        Me.mnuMenu.MenuItems.Add(Me.mnuAbout)
        Me.mnuMenu.Text = "Menu"
        '
        'mnuRegister
        '
        Me.mnuRegister.Text = "Register"
        '
        'mnuAbout
        '
        Me.mnuAbout.Text = "About"
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.Label7)
        Me.pnlMain.Controls.Add(Me.cbTip)
        Me.pnlMain.Controls.Add(Me.Label3)
        Me.pnlMain.Controls.Add(Me.txtSubTotal)
        Me.pnlMain.Controls.Add(Me.Label2)
        Me.pnlMain.Controls.Add(Me.nudNumPeople)
        Me.pnlMain.Controls.Add(Me.Label1)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(240, 124)
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Menu
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular)
        Me.Label7.ForeColor = System.Drawing.SystemColors.MenuText
        Me.Label7.Location = New System.Drawing.Point(0, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(240, 20)
        Me.Label7.Text = "Data Entry"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cbTip
        '
        Me.cbTip.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbTip.DisplayMember = "0"
        Me.cbTip.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.cbTip.Items.Add("0%")
        Me.cbTip.Items.Add("5%")
        Me.cbTip.Items.Add("10%")
        Me.cbTip.Items.Add("15%")
        Me.cbTip.Items.Add("20%")
        Me.cbTip.Items.Add("25%")
        Me.cbTip.Location = New System.Drawing.Point(127, 73)
        Me.cbTip.Name = "cbTip"
        Me.cbTip.Size = New System.Drawing.Size(110, 20)
        Me.cbTip.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular)
        Me.Label3.Location = New System.Drawing.Point(3, 73)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(115, 20)
        Me.Label3.Text = "Tip % to Pay"
        '
        'txtSubTotal
        '
        Me.txtSubTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSubTotal.Location = New System.Drawing.Point(127, 46)
        Me.txtSubTotal.Name = "txtSubTotal"
        Me.txtSubTotal.Size = New System.Drawing.Size(110, 21)
        Me.txtSubTotal.TabIndex = 1
        Me.txtSubTotal.Text = "0.00"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular)
        Me.Label2.Location = New System.Drawing.Point(3, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(115, 20)
        Me.Label2.Text = "Total w/o Tip"
        '
        'nudNumPeople
        '
        Me.nudNumPeople.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nudNumPeople.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.nudNumPeople.Location = New System.Drawing.Point(127, 20)
        Me.nudNumPeople.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudNumPeople.Name = "nudNumPeople"
        Me.nudNumPeople.Size = New System.Drawing.Size(110, 20)
        Me.nudNumPeople.TabIndex = 0
        Me.nudNumPeople.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular)
        Me.Label1.Location = New System.Drawing.Point(3, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(115, 20)
        Me.Label1.Text = "Number of People"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.txtTotalPerPerson)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.txtTipPerPerson)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.txtTotalCheck)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.txtTotalTip)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 124)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(240, 133)
        '
        'txtTotalPerPerson
        '
        Me.txtTotalPerPerson.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTotalPerPerson.Location = New System.Drawing.Point(127, 107)
        Me.txtTotalPerPerson.Name = "txtTotalPerPerson"
        Me.txtTotalPerPerson.ReadOnly = True
        Me.txtTotalPerPerson.Size = New System.Drawing.Size(110, 21)
        Me.txtTotalPerPerson.TabIndex = 0
        Me.txtTotalPerPerson.TabStop = False
        Me.txtTotalPerPerson.Text = "0.00"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular)
        Me.Label9.Location = New System.Drawing.Point(3, 107)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(115, 20)
        Me.Label9.Text = "Total per Person"
        '
        'txtTipPerPerson
        '
        Me.txtTipPerPerson.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTipPerPerson.Location = New System.Drawing.Point(127, 80)
        Me.txtTipPerPerson.Name = "txtTipPerPerson"
        Me.txtTipPerPerson.ReadOnly = True
        Me.txtTipPerPerson.Size = New System.Drawing.Size(110, 21)
        Me.txtTipPerPerson.TabIndex = 0
        Me.txtTipPerPerson.TabStop = False
        Me.txtTipPerPerson.Text = "0.00"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular)
        Me.Label8.Location = New System.Drawing.Point(3, 80)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(115, 20)
        Me.Label8.Text = "Tip per Person"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Menu
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular)
        Me.Label6.ForeColor = System.Drawing.SystemColors.MenuText
        Me.Label6.Location = New System.Drawing.Point(0, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(240, 20)
        Me.Label6.Text = "To Pay"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtTotalCheck
        '
        Me.txtTotalCheck.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTotalCheck.Location = New System.Drawing.Point(127, 53)
        Me.txtTotalCheck.Name = "txtTotalCheck"
        Me.txtTotalCheck.ReadOnly = True
        Me.txtTotalCheck.Size = New System.Drawing.Size(110, 21)
        Me.txtTotalCheck.TabIndex = 0
        Me.txtTotalCheck.TabStop = False
        Me.txtTotalCheck.Text = "0.00"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular)
        Me.Label5.Location = New System.Drawing.Point(3, 53)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(115, 20)
        Me.Label5.Text = "Total Check"
        '
        'txtTotalTip
        '
        Me.txtTotalTip.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTotalTip.Location = New System.Drawing.Point(127, 26)
        Me.txtTotalTip.Name = "txtTotalTip"
        Me.txtTotalTip.ReadOnly = True
        Me.txtTotalTip.Size = New System.Drawing.Size(110, 21)
        Me.txtTotalTip.TabIndex = 0
        Me.txtTotalTip.TabStop = False
        Me.txtTotalTip.Text = "0.00"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular)
        Me.Label4.Location = New System.Drawing.Point(3, 26)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(115, 20)
        Me.Label4.Text = "Total Tip"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.pnlMain)
        Me.Menu = Me.mainMenu1
        Me.Name = "frmMain"
        Me.Text = "TipCalc"
        Me.pnlMain.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnlMain As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents nudNumPeople As NumericUpDown
    Friend WithEvents txtSubTotal As TextBox
    Friend WithEvents cbTip As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents txtTotalTip As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents txtTotalCheck As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents txtTipPerPerson As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents txtTotalPerPerson As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents mnuCalculate As MenuItem
    Friend WithEvents mnuMenu As MenuItem
    Friend WithEvents mnuRegister As MenuItem
    Friend WithEvents mnuAbout As MenuItem
End Class
