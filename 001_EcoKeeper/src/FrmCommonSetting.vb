''' <summary>
''' A settings dialog that applies the shared icon, background and text colors on load and then
''' fills its controls with fixed defaults: six text boxes get preset values and an ON/OFF combo
''' starts on OFF. Each text box and the combo box turns orange while focused and white once focus
''' leaves, through one pair of shared helpers. Submit and Exit both only close the form, so nothing
''' shown here reads the entered values.
''' </summary>
Public Class FrmCommonSetting

	''' <summary>
	''' Load applies the shared G_ icon and colors and then runs DoFormInit, so the defaults are
	''' written again each time the form loads.
	''' </summary>
	Private Sub FrmCommonSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Me.Icon = G_MyIcon
		Me.BackColor = G_bBackColor
		DoFormInit()
	End Sub

	Private Sub CmdSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSubmit.Click
		DoSubmit()
	End Sub

	Private Sub CmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdExit.Click
		DoExitForm()
	End Sub

	''' <summary>
	''' Each control has its own GotFocus/LostFocus pair that calls the shared helpers; a new text
	''' box needs its own pair to get the highlight.
	''' </summary>
	Private Sub txtItem01_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItem01.GotFocus
		DoTextBoxGotFocus(Me.txtItem01)
	End Sub

	Private Sub txtItem01_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItem01.LostFocus
		DoTextBoxLostFocus(Me.txtItem01)
	End Sub

	Private Sub txtItem02_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItem02.GotFocus
		DoTextBoxGotFocus(Me.txtItem02)
	End Sub

	Private Sub txtItem02_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItem02.LostFocus
		DoTextBoxLostFocus(Me.txtItem02)
	End Sub

	Private Sub txtItem03_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItem03.GotFocus
		DoTextBoxGotFocus(Me.txtItem03)
	End Sub

	Private Sub txtItem03_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItem03.LostFocus
		DoTextBoxLostFocus(Me.txtItem03)
	End Sub

	Private Sub txtItem04_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItem04.GotFocus
		DoTextBoxGotFocus(Me.txtItem04)
	End Sub

	Private Sub txtItem04_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItem04.LostFocus
		DoTextBoxLostFocus(Me.txtItem04)
	End Sub

	Private Sub txtItem05_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItem05.GotFocus
		DoTextBoxGotFocus(Me.txtItem05)
	End Sub

	Private Sub txtItem05_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItem05.LostFocus
		DoTextBoxLostFocus(Me.txtItem05)
	End Sub

	Private Sub txtItem06_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItem06.GotFocus
		DoTextBoxGotFocus(Me.txtItem06)
	End Sub

	Private Sub txtItem06_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItem06.LostFocus
		DoTextBoxLostFocus(Me.txtItem06)
	End Sub

	Private Sub CmbItem01_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbItem01.GotFocus
		DoCmbBoxGotFocus(Me.CmbItem01)
	End Sub

	Private Sub CmbItem01_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbItem01.LostFocus
		DoCmbBoxLostFocus(Me.CmbItem01)
	End Sub

	''' <summary>
	''' This currently does the same as DoExitForm.
	''' </summary>
	Private Sub DoSubmit()
		Me.Close()
	End Sub

	Private Sub DoExitForm()
		Me.Close()
	End Sub

	''' <summary>
	''' The three steps touch separate controls, so their order does not change the result.
	''' </summary>
	Private Sub DoFormInit()
		DoLabelInit()
		DoTextInit()
		DoCmbInit()
	End Sub

	''' <summary>
	''' Every title and item label, including the "s" and "t" variants, gets the shared text color
	''' so it reads against the G_bBackColor set in Load.
	''' </summary>
	Private Sub DoLabelInit()
		Me.lblTitle.ForeColor = G_bStringColor
		Me.lblItem01.ForeColor = G_bStringColor
		Me.lblItem02.ForeColor = G_bStringColor
		Me.lblItem03.ForeColor = G_bStringColor
		Me.lblItem04.ForeColor = G_bStringColor
		Me.lblItem05.ForeColor = G_bStringColor
		Me.lblItem06.ForeColor = G_bStringColor
		Me.lblItem07.ForeColor = G_bStringColor
		Me.lblItem01s.ForeColor = G_bStringColor
		Me.lblItem02s.ForeColor = G_bStringColor
		Me.lblItem03s.ForeColor = G_bStringColor
		Me.lblItem04s.ForeColor = G_bStringColor
		Me.lblItem05s.ForeColor = G_bStringColor
		Me.lblItem06s.ForeColor = G_bStringColor
		Me.lblItem07s.ForeColor = G_bStringColor
		Me.lblItem01t.ForeColor = G_bStringColor
		Me.lblItem03t.ForeColor = G_bStringColor
	End Sub

	''' <summary>
	''' Defaults are stored as plain text and are not parsed here, so "10.6" and "NONE" stay
	''' strings.
	''' </summary>
	Private Sub DoTextInit()
		Me.txtItem01.Text = "5"
		Me.txtItem02.Text = "NONE"
		Me.txtItem03.Text = "10.6"
		Me.txtItem04.Text = "100"
		Me.txtItem05.Text = "1"
		Me.txtItem06.Text = "8"
	End Sub

	''' <summary>
	''' Clearing first keeps a repeated init from adding duplicate entries; items are added in
	''' order, so index 0 is "ON" and index 1 is "OFF".
	''' </summary>
	Private Sub DoCmbInit()
		Me.CmbItem01.Items.Clear()
		Me.CmbItem01.Items.Add("ON")
		Me.CmbItem01.Items.Add("OFF")
		Me.CmbItem01.SelectedIndex = 1
	End Sub

	''' <summary>
	''' LostFocus sets white rather than restoring a saved color, so any other design-time back
	''' color is lost after the first focus.
	''' </summary>
	Private Sub DoTextBoxGotFocus(ByRef tbx As TextBox)
		tbx.BackColor = Color.Orange
	End Sub

	Private Sub DoTextBoxLostFocus(ByRef tbx As TextBox)
		tbx.BackColor = Color.White
	End Sub

	''' <summary>
	''' The combo-box versions use the same orange and white as the text-box helpers.
	''' </summary>
	Private Sub DoCmbBoxGotFocus(ByRef tbx As ComboBox)
		tbx.BackColor = Color.Orange
	End Sub

	Private Sub DoCmbBoxLostFocus(ByRef tbx As ComboBox)
		tbx.BackColor = Color.White
	End Sub

End Class
