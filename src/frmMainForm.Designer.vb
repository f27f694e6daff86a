<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMainForm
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

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMainForm))
    Me.pnlBackground = New System.Windows.Forms.Panel()
    Me.pnlScreen01 = New System.Windows.Forms.Panel()
    Me.picClearAllIncludeColumns = New System.Windows.Forms.PictureBox()
    Me.picSelectAllIncludeColumns = New System.Windows.Forms.PictureBox()
    Me.dtpDateThru = New System.Windows.Forms.DateTimePicker()
    Me.lblDateThru = New System.Windows.Forms.Label()
    Me.dtpDateFrom = New System.Windows.Forms.DateTimePicker()
    Me.lblDateFrom = New System.Windows.Forms.Label()
    Me.lblIncludeTheseColumnsInSearch = New System.Windows.Forms.Label()
    Me.chkIncludeSpecies = New System.Windows.Forms.CheckBox()
    Me.chkIncludeAdditionalRemarks = New System.Windows.Forms.CheckBox()
    Me.chkIncludePIT = New System.Windows.Forms.CheckBox()
    Me.chkIncludeLFF = New System.Windows.Forms.CheckBox()
    Me.chkIncludeRFF = New System.Windows.Forms.CheckBox()
    Me.chkIncludeTurtleNumber = New System.Windows.Forms.CheckBox()
    Me.chkFilterByDateRange = New System.Windows.Forms.CheckBox()
    Me.txtSearchString = New System.Windows.Forms.TextBox()
    Me.pnlSearchResultList = New System.Windows.Forms.Panel()
    Me.lblMatchingTurtleNumberCount = New System.Windows.Forms.Label()
    Me.lnkSearchByString = New System.Windows.Forms.LinkLabel()
    Me.lblHeader01 = New System.Windows.Forms.Label()
    Me.pnlScreen02 = New System.Windows.Forms.Panel()
    Me.lblDetailsForTurtleNumber = New System.Windows.Forms.Label()
    Me.lnkReturnToSearchResults = New System.Windows.Forms.LinkLabel()
    Me.webSearchResultsDetails = New System.Windows.Forms.WebBrowser()
    Me.inpInputPanel = New Microsoft.WindowsCE.Forms.InputPanel()
    Me.mnuMainMenu = New System.Windows.Forms.MainMenu()
    Me.pnlBackground.SuspendLayout()
    Me.pnlScreen01.SuspendLayout()
    Me.pnlScreen02.SuspendLayout()
    Me.SuspendLayout()
    '
    'pnlBackground
    '
    Me.pnlBackground.Controls.Add(Me.pnlScreen01)
    Me.pnlBackground.Controls.Add(Me.lblHeader01)
    Me.pnlBackground.Controls.Add(Me.pnlScreen02)
    Me.pnlBackground.Dock = System.Windows.Forms.DockStyle.Top
    Me.pnlBackground.Location = New System.Drawing.Point(0, 0)
    Me.pnlBackground.Name = "pnlBackground"
    Me.pnlBackground.Size = New System.Drawing.Size(240, 267)
    '
    'pnlScreen01
    '
    Me.pnlScreen01.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom)  _
            Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.pnlScreen01.Controls.Add(Me.picClearAllIncludeColumns)
    Me.pnlScreen01.Controls.Add(Me.picSelectAllIncludeColumns)
    Me.pnlScreen01.Controls.Add(Me.dtpDateThru)
    Me.pnlScreen01.Controls.Add(Me.lblDateThru)
    Me.pnlScreen01.Controls.Add(Me.dtpDateFrom)
    Me.pnlScreen01.Controls.Add(Me.lblDateFrom)
    Me.pnlScreen01.Controls.Add(Me.lblIncludeTheseColumnsInSearch)
    Me.pnlScreen01.Controls.Add(Me.chkIncludeSpecies)
    Me.pnlScreen01.Controls.Add(Me.chkIncludeAdditionalRemarks)
    Me.pnlScreen01.Controls.Add(Me.chkIncludePIT)
    Me.pnlScreen01.Controls.Add(Me.chkIncludeLFF)
    Me.pnlScreen01.Controls.Add(Me.chkIncludeRFF)
    Me.pnlScreen01.Controls.Add(Me.chkIncludeTurtleNumber)
    Me.pnlScreen01.Controls.Add(Me.chkFilterByDateRange)
    Me.pnlScreen01.Controls.Add(Me.txtSearchString)
    Me.pnlScreen01.Controls.Add(Me.pnlSearchResultList)
    Me.pnlScreen01.Controls.Add(Me.lblMatchingTurtleNumberCount)
    Me.pnlScreen01.Controls.Add(Me.lnkSearchByString)
    Me.pnlScreen01.Location = New System.Drawing.Point(0, 13)
    Me.pnlScreen01.Name = "pnlScreen01"
    Me.pnlScreen01.Size = New System.Drawing.Size(240, 254)
    '
    'picClearAllIncludeColumns
    '
    Me.picClearAllIncludeColumns.Image = CType(resources.GetObject("picClearAllIncludeColumns.Image"), System.Drawing.Image)
    Me.picClearAllIncludeColumns.Location = New System.Drawing.Point(224, 6)
    Me.picClearAllIncludeColumns.Name = "picClearAllIncludeColumns"
    Me.picClearAllIncludeColumns.Size = New System.Drawing.Size(13, 13)
    '
    'picSelectAllIncludeColumns
    '
    Me.picSelectAllIncludeColumns.Image = CType(resources.GetObject("picSelectAllIncludeColumns.Image"), System.Drawing.Image)
    Me.picSelectAllIncludeColumns.Location = New System.Drawing.Point(209, 6)
    Me.picSelectAllIncludeColumns.Name = "picSelectAllIncludeColumns"
    Me.picSelectAllIncludeColumns.Size = New System.Drawing.Size(13, 13)
    '
    'dtpDateThru
    '
    Me.dtpDateThru.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
    Me.dtpDateThru.Location = New System.Drawing.Point(44, 89)
    Me.dtpDateThru.MaxDate = New Date(2099, 12, 31, 0, 0, 0, 0)
    Me.dtpDateThru.MinDate = New Date(1970, 1, 1, 0, 0, 0, 0)
    Me.dtpDateThru.Name = "dtpDateThru"
    Me.dtpDateThru.Size = New System.Drawing.Size(84, 22)
    Me.dtpDateThru.TabIndex = 9
    Me.dtpDateThru.Value = New Date(2099, 12, 31, 0, 0, 0, 0)
    '
    'lblDateThru
    '
    Me.lblDateThru.Location = New System.Drawing.Point(6, 91)
    Me.lblDateThru.Name = "lblDateThru"
    Me.lblDateThru.Size = New System.Drawing.Size(42, 17)
    Me.lblDateThru.Text = "Thru:"
    '
    'dtpDateFrom
    '
    Me.dtpDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
    Me.dtpDateFrom.Location = New System.Drawing.Point(44, 65)
    Me.dtpDateFrom.MaxDate = New Date(2099, 12, 31, 0, 0, 0, 0)
    Me.dtpDateFrom.MinDate = New Date(1970, 1, 1, 0, 0, 0, 0)
    Me.dtpDateFrom.Name = "dtpDateFrom"
    Me.dtpDateFrom.Size = New System.Drawing.Size(84, 22)
    Me.dtpDateFrom.TabIndex = 8
    Me.dtpDateFrom.Value = New Date(1970, 1, 1, 0, 0, 0, 0)
    '
    'lblDateFrom
    '
    Me.lblDateFrom.Location = New System.Drawing.Point(6, 68)
    Me.lblDateFrom.Name = "lblDateFrom"
    Me.lblDateFrom.Size = New System.Drawing.Size(42, 17)
    Me.lblDateFrom.Text = "From:"
    '
    'lblIncludeTheseColumnsInSearch
    '
    Me.lblIncludeTheseColumnsInSearch.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Italic)
    Me.lblIncludeTheseColumnsInSearch.Location = New System.Drawing.Point(2, 4)
    Me.lblIncludeTheseColumnsInSearch.Name = "lblIncludeTheseColumnsInSearch"
    Me.lblIncludeTheseColumnsInSearch.Size = New System.Drawing.Size(206, 17)
    Me.lblIncludeTheseColumnsInSearch.Text = "Include these columns in the search"
    '
    'chkIncludeSpecies
    '
    Me.chkIncludeSpecies.Checked = True
    Me.chkIncludeSpecies.CheckState = System.Windows.Forms.CheckState.Checked
    Me.chkIncludeSpecies.Location = New System.Drawing.Point(163, 40)
    Me.chkIncludeSpecies.Name = "chkIncludeSpecies"
    Me.chkIncludeSpecies.Size = New System.Drawing.Size(70, 17)
    Me.chkIncludeSpecies.TabIndex = 7
    Me.chkIncludeSpecies.Text = "Species"
    '
    'chkIncludeAdditionalRemarks
    '
    Me.chkIncludeAdditionalRemarks.Checked = True
    Me.chkIncludeAdditionalRemarks.CheckState = System.Windows.Forms.CheckState.Checked
    Me.chkIncludeAdditionalRemarks.Location = New System.Drawing.Point(89, 21)
    Me.chkIncludeAdditionalRemarks.Name = "chkIncludeAdditionalRemarks"
    Me.chkIncludeAdditionalRemarks.Size = New System.Drawing.Size(132, 17)
    Me.chkIncludeAdditionalRemarks.TabIndex = 3
    Me.chkIncludeAdditionalRemarks.Text = "Additional Remarks"
    '
    'chkIncludePIT
    '
    Me.chkIncludePIT.Checked = True
    Me.chkIncludePIT.CheckState = System.Windows.Forms.CheckState.Checked
    Me.chkIncludePIT.Location = New System.Drawing.Point(113, 40)
    Me.chkIncludePIT.Name = "chkIncludePIT"
    Me.chkIncludePIT.Size = New System.Drawing.Size(50, 17)
    Me.chkIncludePIT.TabIndex = 6
    Me.chkIncludePIT.Text = "PIT"
    '
    'chkIncludeLFF
    '
    Me.chkIncludeLFF.Checked = True
    Me.chkIncludeLFF.CheckState = System.Windows.Forms.CheckState.Checked
    Me.chkIncludeLFF.Location = New System.Drawing.Point(8, 40)
    Me.chkIncludeLFF.Name = "chkIncludeLFF"
    Me.chkIncludeLFF.Size = New System.Drawing.Size(50, 17)
    Me.chkIncludeLFF.TabIndex = 4
    Me.chkIncludeLFF.Text = "LFF"
    '
    'chkIncludeRFF
    '
    Me.chkIncludeRFF.Checked = True
    Me.chkIncludeRFF.CheckState = System.Windows.Forms.CheckState.Checked
    Me.chkIncludeRFF.Location = New System.Drawing.Point(60, 40)
    Me.chkIncludeRFF.Name = "chkIncludeRFF"
    Me.chkIncludeRFF.Size = New System.Drawing.Size(50, 17)
    Me.chkIncludeRFF.TabIndex = 5
    Me.chkIncludeRFF.Text = "RFF"
    '
    'chkIncludeTurtleNumber
    '
    Me.chkIncludeTurtleNumber.Checked = True
    Me.chkIncludeTurtleNumber.CheckState = System.Windows.Forms.CheckState.Checked
    Me.chkIncludeTurtleNumber.Location = New System.Drawing.Point(8, 21)
    Me.chkIncludeTurtleNumber.Name = "chkIncludeTurtleNumber"
    Me.chkIncludeTurtleNumber.Size = New System.Drawing.Size(80, 17)
    Me.chkIncludeTurtleNumber.TabIndex = 2
    Me.chkIncludeTurtleNumber.Text = "Turtle #"
    '
    'chkFilterByDateRange
    '
    Me.chkFilterByDateRange.Location = New System.Drawing.Point(130, 77)
    Me.chkFilterByDateRange.Name = "chkFilterByDateRange"
    Me.chkFilterByDateRange.Size = New System.Drawing.Size(102, 20)
    Me.chkFilterByDateRange.TabIndex = 10
    Me.chkFilterByDateRange.Text = "Filter by date"
    '
    'txtSearchString
    '
    Me.txtSearchString.Location = New System.Drawing.Point(8, 117)
    Me.txtSearchString.MaxLength = 50
    Me.txtSearchString.Name = "txtSearchString"
    Me.txtSearchString.Size = New System.Drawing.Size(120, 21)
    Me.txtSearchString.TabIndex = 0
    '
    'pnlSearchResultList
    '
    Me.pnlSearchResultList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom)  _
            Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.pnlSearchResultList.AutoScroll = True
    Me.pnlSearchResultList.BackColor = System.Drawing.Color.White
    Me.pnlSearchResultList.Location = New System.Drawing.Point(0, 157)
    Me.pnlSearchResultList.Name = "pnlSearchResultList"
    Me.pnlSearchResultList.Size = New System.Drawing.Size(240, 96)
    '
    'lblMatchingTurtleNumberCount
    '
    Me.lblMatchingTurtleNumberCount.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lblMatchingTurtleNumberCount.BackColor = System.Drawing.Color.SteelBlue
    Me.lblMatchingTurtleNumberCount.ForeColor = System.Drawing.Color.White
    Me.lblMatchingTurtleNumberCount.Location = New System.Drawing.Point(1, 141)
    Me.lblMatchingTurtleNumberCount.Name = "lblMatchingTurtleNumberCount"
    Me.lblMatchingTurtleNumberCount.Size = New System.Drawing.Size(240, 15)
    Me.lblMatchingTurtleNumberCount.Text = "Matching turtle numbers (0)"
    '
    'lnkSearchByString
    '
    Me.lnkSearchByString.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lnkSearchByString.Font = New System.Drawing.Font("Tahoma", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
    Me.lnkSearchByString.Location = New System.Drawing.Point(127, 119)
    Me.lnkSearchByString.Name = "lnkSearchByString"
    Me.lnkSearchByString.Size = New System.Drawing.Size(111, 16)
    Me.lnkSearchByString.TabIndex = 1
    Me.lnkSearchByString.Text = "Search by string"
    Me.lnkSearchByString.TextAlign = System.Drawing.ContentAlignment.TopCenter
    '
    'lblHeader01
    '
    Me.lblHeader01.BackColor = System.Drawing.SystemColors.Control
    Me.lblHeader01.Dock = System.Windows.Forms.DockStyle.Top
    Me.lblHeader01.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
    Me.lblHeader01.ForeColor = System.Drawing.Color.ForestGreen
    Me.lblHeader01.Location = New System.Drawing.Point(0, 0)
    Me.lblHeader01.Name = "lblHeader01"
    Me.lblHeader01.Size = New System.Drawing.Size(240, 13)
    Me.lblHeader01.Text = "Coastal Research Center Sea Turtle Program"
    Me.lblHeader01.TextAlign = System.Drawing.ContentAlignment.TopCenter
    '
    'pnlScreen02
    '
    Me.pnlScreen02.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom)  _
            Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.pnlScreen02.Controls.Add(Me.lblDetailsForTurtleNumber)
    Me.pnlScreen02.Controls.Add(Me.lnkReturnToSearchResults)
    Me.pnlScreen02.Controls.Add(Me.webSearchResultsDetails)
    Me.pnlScreen02.Location = New System.Drawing.Point(0, 13)
    Me.pnlScreen02.Name = "pnlScreen02"
    Me.pnlScreen02.Size = New System.Drawing.Size(240, 254)
    Me.pnlScreen02.Visible = False
    '
    'lblDetailsForTurtleNumber
    '
    Me.lblDetailsForTurtleNumber.BackColor = System.Drawing.Color.SteelBlue
    Me.lblDetailsForTurtleNumber.Dock = System.Windows.Forms.DockStyle.Top
    Me.lblDetailsForTurtleNumber.ForeColor = System.Drawing.Color.White
    Me.lblDetailsForTurtleNumber.Location = New System.Drawing.Point(0, 17)
    Me.lblDetailsForTurtleNumber.Name = "lblDetailsForTurtleNumber"
    Me.lblDetailsForTurtleNumber.Size = New System.Drawing.Size(240, 17)
    Me.lblDetailsForTurtleNumber.Text = "Details"
    '
    'lnkReturnToSearchResults
    '
    Me.lnkReturnToSearchResults.BackColor = System.Drawing.Color.DeepSkyBlue
    Me.lnkReturnToSearchResults.Dock = System.Windows.Forms.DockStyle.Top
    Me.lnkReturnToSearchResults.ForeColor = System.Drawing.Color.White
    Me.lnkReturnToSearchResults.Location = New System.Drawing.Point(0, 0)
    Me.lnkReturnToSearchResults.Name = "lnkReturnToSearchResults"
    Me.lnkReturnToSearchResults.Size = New System.Drawing.Size(240, 17)
    Me.lnkReturnToSearchResults.TabIndex = 0
    Me.lnkReturnToSearchResults.Text = "<- Return to search results"
    '
    'webSearchResultsDetails
    '
    Me.webSearchResultsDetails.Dock = System.Windows.Forms.DockStyle.Bottom
    Me.webSearchResultsDetails.Location = New System.Drawing.Point(0, 34)
    Me.webSearchResultsDetails.Name = "webSearchResultsDetails"
    Me.webSearchResultsDetails.Size = New System.Drawing.Size(240, 220)
    '
    'frmMainForm
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
    Me.AutoScroll = True
    Me.ClientSize = New System.Drawing.Size(240, 268)
    Me.Controls.Add(Me.pnlBackground)
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.KeyPreview = True
    Me.Menu = Me.mnuMainMenu
    Me.Name = "frmMainForm"
    Me.Text = "TagFinderInHand"
    Me.pnlBackground.ResumeLayout(False)
    Me.pnlScreen01.ResumeLayout(False)
    Me.pnlScreen02.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub
  Private WithEvents pnlBackground As System.Windows.Forms.Panel
  Private WithEvents pnlScreen01 As System.Windows.Forms.Panel
  Private WithEvents lblHeader01 As System.Windows.Forms.Label
  Friend WithEvents dtpDateFrom As System.Windows.Forms.DateTimePicker
  Friend WithEvents dtpDateThru As System.Windows.Forms.DateTimePicker
  Private WithEvents lnkSearchByString As System.Windows.Forms.LinkLabel
  Friend WithEvents pnlSearchResultList As System.Windows.Forms.Panel
  Friend WithEvents lblMatchingTurtleNumberCount As System.Windows.Forms.Label
  Friend WithEvents lblIncludeTheseColumnsInSearch As System.Windows.Forms.Label
  Friend WithEvents picClearAllIncludeColumns As System.Windows.Forms.PictureBox
  Friend WithEvents picSelectAllIncludeColumns As System.Windows.Forms.PictureBox
  Friend WithEvents chkIncludeSpecies As System.Windows.Forms.CheckBox
  Friend WithEvents chkIncludeAdditionalRemarks As System.Windows.Forms.CheckBox
  Friend WithEvents chkIncludePIT As System.Windows.Forms.CheckBox
  Friend WithEvents chkIncludeLFF As System.Windows.Forms.CheckBox
  Friend WithEvents chkIncludeRFF As System.Windows.Forms.CheckBox
  Friend WithEvents chkIncludeTurtleNumber As System.Windows.Forms.CheckBox
  Friend WithEvents chkFilterByDateRange As System.Windows.Forms.CheckBox
  Friend WithEvents txtSearchString As System.Windows.Forms.TextBox
  Friend WithEvents lblDateThru As System.Windows.Forms.Label
  Friend WithEvents lblDateFrom As System.Windows.Forms.Label
  Friend WithEvents pnlScreen02 As System.Windows.Forms.Panel
  Friend WithEvents webSearchResultsDetails As System.Windows.Forms.WebBrowser
  Friend WithEvents lblDetailsForTurtleNumber As System.Windows.Forms.Label
  Friend WithEvents inpInputPanel As Microsoft.WindowsCE.Forms.InputPanel
  Friend WithEvents lnkReturnToSearchResults As System.Windows.Forms.LinkLabel
  Friend WithEvents mnuMainMenu As System.Windows.Forms.MainMenu

End Class
