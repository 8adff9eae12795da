<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSWRplotter
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series
        Dim Series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series
        Dim Series3 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series
        Dim Series4 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series
        Dim Series5 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series
        Dim Title1 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title
        Me.btn160m = New System.Windows.Forms.Button
        Me.btn80m = New System.Windows.Forms.Button
        Me.btn30m = New System.Windows.Forms.Button
        Me.btn40m = New System.Windows.Forms.Button
        Me.btn12m = New System.Windows.Forms.Button
        Me.btn15m = New System.Windows.Forms.Button
        Me.btn17m = New System.Windows.Forms.Button
        Me.btn20m = New System.Windows.Forms.Button
        Me.btn6m = New System.Windows.Forms.Button
        Me.btn10m = New System.Windows.Forms.Button
        Me.btnStart1 = New System.Windows.Forms.Button
        Me.chartSWR = New System.Windows.Forms.DataVisualization.Charting.Chart
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtLowLimit = New System.Windows.Forms.TextBox
        Me.txtHighLimit = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.btnStop = New System.Windows.Forms.Button
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblStatus = New System.Windows.Forms.Label
        Me.lstSWR1 = New System.Windows.Forms.ListBox
        Me.tmrMain = New System.Windows.Forms.Timer(Me.components)
        Me.tsMain = New System.Windows.Forms.ToolStrip
        Me.tabData = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.lstSWR2 = New System.Windows.Forms.ListBox
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.lstSWR3 = New System.Windows.Forms.ListBox
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.lstSWR4 = New System.Windows.Forms.ListBox
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.lstSWR5 = New System.Windows.Forms.ListBox
        Me.btnStart2 = New System.Windows.Forms.Button
        Me.btnStart3 = New System.Windows.Forms.Button
        Me.btnStart4 = New System.Windows.Forms.Button
        Me.btnStart5 = New System.Windows.Forms.Button
        Me.pnlFrequency = New System.Windows.Forms.Panel
        Me.pnlStart = New System.Windows.Forms.Panel
        Me.btnClear = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.pnlStatus = New System.Windows.Forms.Panel
        Me.dlgSaveCSV = New System.Windows.Forms.SaveFileDialog
        Me.dlgLoadCSV = New System.Windows.Forms.OpenFileDialog
        CType(Me.chartSWR, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabData.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.pnlFrequency.SuspendLayout()
        Me.pnlStart.SuspendLayout()
        Me.pnlStatus.SuspendLayout()
        Me.SuspendLayout()
        '
        'btn160m
        '
        Me.btn160m.BackColor = System.Drawing.Color.Gainsboro
        Me.btn160m.Location = New System.Drawing.Point(13, 19)
        Me.btn160m.Name = "btn160m"
        Me.btn160m.Size = New System.Drawing.Size(46, 24)
        Me.btn160m.TabIndex = 1
        Me.btn160m.Text = "160m"
        Me.btn160m.UseVisualStyleBackColor = False
        '
        'btn80m
        '
        Me.btn80m.Location = New System.Drawing.Point(71, 19)
        Me.btn80m.Name = "btn80m"
        Me.btn80m.Size = New System.Drawing.Size(46, 24)
        Me.btn80m.TabIndex = 2
        Me.btn80m.Text = "80m"
        Me.btn80m.UseVisualStyleBackColor = True
        '
        'btn30m
        '
        Me.btn30m.Location = New System.Drawing.Point(187, 19)
        Me.btn30m.Name = "btn30m"
        Me.btn30m.Size = New System.Drawing.Size(46, 24)
        Me.btn30m.TabIndex = 4
        Me.btn30m.Text = "30m"
        Me.btn30m.UseVisualStyleBackColor = True
        '
        'btn40m
        '
        Me.btn40m.Location = New System.Drawing.Point(129, 19)
        Me.btn40m.Name = "btn40m"
        Me.btn40m.Size = New System.Drawing.Size(46, 24)
        Me.btn40m.TabIndex = 3
        Me.btn40m.Text = "40m"
        Me.btn40m.UseVisualStyleBackColor = True
        '
        'btn12m
        '
        Me.btn12m.Location = New System.Drawing.Point(419, 19)
        Me.btn12m.Name = "btn12m"
        Me.btn12m.Size = New System.Drawing.Size(46, 24)
        Me.btn12m.TabIndex = 8
        Me.btn12m.Text = "12m"
        Me.btn12m.UseVisualStyleBackColor = True
        '
        'btn15m
        '
        Me.btn15m.Location = New System.Drawing.Point(361, 19)
        Me.btn15m.Name = "btn15m"
        Me.btn15m.Size = New System.Drawing.Size(46, 24)
        Me.btn15m.TabIndex = 7
        Me.btn15m.Text = "15m"
        Me.btn15m.UseVisualStyleBackColor = True
        '
        'btn17m
        '
        Me.btn17m.Location = New System.Drawing.Point(303, 19)
        Me.btn17m.Name = "btn17m"
        Me.btn17m.Size = New System.Drawing.Size(46, 24)
        Me.btn17m.TabIndex = 6
        Me.btn17m.Text = "17m"
        Me.btn17m.UseVisualStyleBackColor = True
        '
        'btn20m
        '
        Me.btn20m.Location = New System.Drawing.Point(245, 19)
        Me.btn20m.Name = "btn20m"
        Me.btn20m.Size = New System.Drawing.Size(46, 24)
        Me.btn20m.TabIndex = 5
        Me.btn20m.Text = "20m"
        Me.btn20m.UseVisualStyleBackColor = True
        '
        'btn6m
        '
        Me.btn6m.Location = New System.Drawing.Point(535, 19)
        Me.btn6m.Name = "btn6m"
        Me.btn6m.Size = New System.Drawing.Size(46, 24)
        Me.btn6m.TabIndex = 10
        Me.btn6m.Text = "6m"
        Me.btn6m.UseVisualStyleBackColor = True
        '
        'btn10m
        '
        Me.btn10m.Location = New System.Drawing.Point(477, 19)
        Me.btn10m.Name = "btn10m"
        Me.btn10m.Size = New System.Drawing.Size(46, 24)
        Me.btn10m.TabIndex = 9
        Me.btn10m.Text = "10m"
        Me.btn10m.UseVisualStyleBackColor = True
        '
        'btnStart1
        '
        Me.btnStart1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStart1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnStart1.Location = New System.Drawing.Point(13, 12)
        Me.btnStart1.Name = "btnStart1"
        Me.btnStart1.Size = New System.Drawing.Size(90, 70)
        Me.btnStart1.TabIndex = 11
        Me.btnStart1.Text = "Start Analysis (Plot #1)"
        Me.btnStart1.UseVisualStyleBackColor = True
        '
        'chartSWR
        '
        ChartArea1.AxisX.IsLabelAutoFit = False
        ChartArea1.AxisX.LabelStyle.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea1.AxisX.LabelStyle.Format = "#.000"
        ChartArea1.AxisX.Title = "Frequency (MHz)"
        ChartArea1.AxisX.TitleFont = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea1.AxisY.IsLabelAutoFit = False
        ChartArea1.AxisY.LabelStyle.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea1.AxisY.LabelStyle.Format = "0.0"
        ChartArea1.AxisY.Title = "SWR"
        ChartArea1.AxisY.TitleFont = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea1.Name = "ChartArea1"
        Me.chartSWR.ChartAreas.Add(ChartArea1)
        Me.chartSWR.Location = New System.Drawing.Point(12, 37)
        Me.chartSWR.Name = "chartSWR"
        Series1.BorderColor = System.Drawing.Color.White
        Series1.BorderWidth = 3
        Series1.ChartArea = "ChartArea1"
        Series1.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series1.Color = System.Drawing.Color.Red
        Series1.Name = "Series1"
        Series1.XValueType = System.Windows.Forms.DataVisualization.Charting.ChartValueType.Double
        Series1.YValueType = System.Windows.Forms.DataVisualization.Charting.ChartValueType.Double
        Series2.BorderWidth = 3
        Series2.ChartArea = "ChartArea1"
        Series2.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series2.Color = System.Drawing.Color.Green
        Series2.Name = "Series2"
        Series3.BorderWidth = 3
        Series3.ChartArea = "ChartArea1"
        Series3.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series3.Color = System.Drawing.Color.Blue
        Series3.Name = "Series3"
        Series4.BorderWidth = 3
        Series4.ChartArea = "ChartArea1"
        Series4.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series4.Color = System.Drawing.Color.Brown
        Series4.Name = "Series4"
        Series5.BorderWidth = 3
        Series5.ChartArea = "ChartArea1"
        Series5.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series5.Color = System.Drawing.Color.Purple
        Series5.Name = "Series5"
        Me.chartSWR.Series.Add(Series1)
        Me.chartSWR.Series.Add(Series2)
        Me.chartSWR.Series.Add(Series3)
        Me.chartSWR.Series.Add(Series4)
        Me.chartSWR.Series.Add(Series5)
        Me.chartSWR.Size = New System.Drawing.Size(680, 292)
        Me.chartSWR.TabIndex = 0
        Me.chartSWR.Text = "Chart1"
        Title1.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Title1.Name = "ChartTitle"
        Me.chartSWR.Titles.Add(Title1)
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(583, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(73, 30)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Starting Frequency"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(756, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(71, 33)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "Ending Frequency"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtLowLimit
        '
        Me.txtLowLimit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLowLimit.Location = New System.Drawing.Point(662, 21)
        Me.txtLowLimit.Name = "txtLowLimit"
        Me.txtLowLimit.Size = New System.Drawing.Size(46, 22)
        Me.txtLowLimit.TabIndex = 16
        Me.txtLowLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtHighLimit
        '
        Me.txtHighLimit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHighLimit.Location = New System.Drawing.Point(833, 21)
        Me.txtHighLimit.Name = "txtHighLimit"
        Me.txtHighLimit.Size = New System.Drawing.Size(46, 22)
        Me.txtHighLimit.TabIndex = 17
        Me.txtHighLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(881, 26)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 13)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "MHz"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(710, 26)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 13)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "MHz"
        '
        'btnStop
        '
        Me.btnStop.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStop.Location = New System.Drawing.Point(583, 12)
        Me.btnStop.Name = "btnStop"
        Me.btnStop.Size = New System.Drawing.Size(90, 70)
        Me.btnStop.TabIndex = 20
        Me.btnStop.Text = "Stop Analysis"
        Me.btnStop.UseVisualStyleBackColor = True
        '
        'txtTitle
        '
        Me.txtTitle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTitle.Location = New System.Drawing.Point(70, 12)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(232, 22)
        Me.txtTitle.TabIndex = 21
        Me.txtTitle.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 17)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(55, 13)
        Me.Label5.TabIndex = 22
        Me.Label5.Text = "Chart Title"
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.White
        Me.lblStatus.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.Location = New System.Drawing.Point(318, 12)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(601, 22)
        Me.lblStatus.TabIndex = 24
        Me.lblStatus.Text = "<status>"
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lstSWR1
        '
        Me.lstSWR1.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstSWR1.FormattingEnabled = True
        Me.lstSWR1.ItemHeight = 18
        Me.lstSWR1.Location = New System.Drawing.Point(3, 6)
        Me.lstSWR1.Name = "lstSWR1"
        Me.lstSWR1.ScrollAlwaysVisible = True
        Me.lstSWR1.Size = New System.Drawing.Size(221, 256)
        Me.lstSWR1.TabIndex = 25
        '
        'tmrMain
        '
        '
        'tsMain
        '
        Me.tsMain.Location = New System.Drawing.Point(0, 0)
        Me.tsMain.Name = "tsMain"
        Me.tsMain.Size = New System.Drawing.Size(949, 25)
        Me.tsMain.TabIndex = 26
        Me.tsMain.Text = "ToolStrip1"
        '
        'tabData
        '
        Me.tabData.Controls.Add(Me.TabPage1)
        Me.tabData.Controls.Add(Me.TabPage2)
        Me.tabData.Controls.Add(Me.TabPage3)
        Me.tabData.Controls.Add(Me.TabPage4)
        Me.tabData.Controls.Add(Me.TabPage5)
        Me.tabData.Location = New System.Drawing.Point(701, 37)
        Me.tabData.Name = "tabData"
        Me.tabData.SelectedIndex = 0
        Me.tabData.Size = New System.Drawing.Size(238, 292)
        Me.tabData.TabIndex = 27
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.lstSWR1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(230, 266)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Plot 1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.lstSWR2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(230, 266)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Plot 2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'lstSWR2
        '
        Me.lstSWR2.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstSWR2.FormattingEnabled = True
        Me.lstSWR2.ItemHeight = 18
        Me.lstSWR2.Location = New System.Drawing.Point(5, 4)
        Me.lstSWR2.Name = "lstSWR2"
        Me.lstSWR2.ScrollAlwaysVisible = True
        Me.lstSWR2.Size = New System.Drawing.Size(221, 256)
        Me.lstSWR2.TabIndex = 26
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.lstSWR3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(230, 266)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Plot 3"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'lstSWR3
        '
        Me.lstSWR3.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstSWR3.FormattingEnabled = True
        Me.lstSWR3.ItemHeight = 18
        Me.lstSWR3.Location = New System.Drawing.Point(5, 4)
        Me.lstSWR3.Name = "lstSWR3"
        Me.lstSWR3.ScrollAlwaysVisible = True
        Me.lstSWR3.Size = New System.Drawing.Size(221, 256)
        Me.lstSWR3.TabIndex = 26
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.lstSWR4)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(230, 266)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Plot 4"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'lstSWR4
        '
        Me.lstSWR4.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstSWR4.FormattingEnabled = True
        Me.lstSWR4.ItemHeight = 18
        Me.lstSWR4.Location = New System.Drawing.Point(5, 4)
        Me.lstSWR4.Name = "lstSWR4"
        Me.lstSWR4.ScrollAlwaysVisible = True
        Me.lstSWR4.Size = New System.Drawing.Size(221, 256)
        Me.lstSWR4.TabIndex = 26
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.lstSWR5)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(230, 266)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Plot 5"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'lstSWR5
        '
        Me.lstSWR5.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstSWR5.FormattingEnabled = True
        Me.lstSWR5.ItemHeight = 18
        Me.lstSWR5.Location = New System.Drawing.Point(5, 4)
        Me.lstSWR5.Name = "lstSWR5"
        Me.lstSWR5.ScrollAlwaysVisible = True
        Me.lstSWR5.Size = New System.Drawing.Size(221, 256)
        Me.lstSWR5.TabIndex = 26
        '
        'btnStart2
        '
        Me.btnStart2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStart2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnStart2.Location = New System.Drawing.Point(127, 12)
        Me.btnStart2.Name = "btnStart2"
        Me.btnStart2.Size = New System.Drawing.Size(90, 70)
        Me.btnStart2.TabIndex = 28
        Me.btnStart2.Text = "Start Analysis (Plot #2)"
        Me.btnStart2.UseVisualStyleBackColor = True
        '
        'btnStart3
        '
        Me.btnStart3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStart3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnStart3.Location = New System.Drawing.Point(241, 12)
        Me.btnStart3.Name = "btnStart3"
        Me.btnStart3.Size = New System.Drawing.Size(90, 70)
        Me.btnStart3.TabIndex = 29
        Me.btnStart3.Text = "Start Analysis (Plot #3)"
        Me.btnStart3.UseVisualStyleBackColor = True
        '
        'btnStart4
        '
        Me.btnStart4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStart4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnStart4.Location = New System.Drawing.Point(355, 12)
        Me.btnStart4.Name = "btnStart4"
        Me.btnStart4.Size = New System.Drawing.Size(90, 70)
        Me.btnStart4.TabIndex = 30
        Me.btnStart4.Text = "Start Analysis (Plot #4)"
        Me.btnStart4.UseVisualStyleBackColor = True
        '
        'btnStart5
        '
        Me.btnStart5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStart5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnStart5.Location = New System.Drawing.Point(469, 12)
        Me.btnStart5.Name = "btnStart5"
        Me.btnStart5.Size = New System.Drawing.Size(90, 70)
        Me.btnStart5.TabIndex = 31
        Me.btnStart5.Text = "Start Analysis (Plot #5)"
        Me.btnStart5.UseVisualStyleBackColor = True
        '
        'pnlFrequency
        '
        Me.pnlFrequency.BackColor = System.Drawing.Color.DarkGray
        Me.pnlFrequency.Controls.Add(Me.btn12m)
        Me.pnlFrequency.Controls.Add(Me.btn160m)
        Me.pnlFrequency.Controls.Add(Me.btn80m)
        Me.pnlFrequency.Controls.Add(Me.btn40m)
        Me.pnlFrequency.Controls.Add(Me.btn30m)
        Me.pnlFrequency.Controls.Add(Me.btn20m)
        Me.pnlFrequency.Controls.Add(Me.btn17m)
        Me.pnlFrequency.Controls.Add(Me.btn15m)
        Me.pnlFrequency.Controls.Add(Me.btn10m)
        Me.pnlFrequency.Controls.Add(Me.btn6m)
        Me.pnlFrequency.Controls.Add(Me.Label1)
        Me.pnlFrequency.Controls.Add(Me.Label2)
        Me.pnlFrequency.Controls.Add(Me.Label4)
        Me.pnlFrequency.Controls.Add(Me.txtLowLimit)
        Me.pnlFrequency.Controls.Add(Me.Label3)
        Me.pnlFrequency.Controls.Add(Me.txtHighLimit)
        Me.pnlFrequency.Location = New System.Drawing.Point(12, 335)
        Me.pnlFrequency.Name = "pnlFrequency"
        Me.pnlFrequency.Size = New System.Drawing.Size(927, 61)
        Me.pnlFrequency.TabIndex = 32
        '
        'pnlStart
        '
        Me.pnlStart.BackColor = System.Drawing.Color.DarkGray
        Me.pnlStart.Controls.Add(Me.btnClear)
        Me.pnlStart.Controls.Add(Me.btnSave)
        Me.pnlStart.Controls.Add(Me.btnStart2)
        Me.pnlStart.Controls.Add(Me.btnStart1)
        Me.pnlStart.Controls.Add(Me.btnStart5)
        Me.pnlStart.Controls.Add(Me.btnStop)
        Me.pnlStart.Controls.Add(Me.btnStart4)
        Me.pnlStart.Controls.Add(Me.btnStart3)
        Me.pnlStart.Location = New System.Drawing.Point(12, 402)
        Me.pnlStart.Name = "pnlStart"
        Me.pnlStart.Size = New System.Drawing.Size(927, 98)
        Me.pnlStart.TabIndex = 33
        '
        'btnClear
        '
        Me.btnClear.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClear.Location = New System.Drawing.Point(811, 12)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(90, 70)
        Me.btnClear.TabIndex = 33
        Me.btnClear.Text = "Clear Results"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Location = New System.Drawing.Point(697, 12)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(90, 70)
        Me.btnSave.TabIndex = 32
        Me.btnSave.Text = "Save Results"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'pnlStatus
        '
        Me.pnlStatus.BackColor = System.Drawing.Color.DarkGray
        Me.pnlStatus.Controls.Add(Me.lblStatus)
        Me.pnlStatus.Controls.Add(Me.txtTitle)
        Me.pnlStatus.Controls.Add(Me.Label5)
        Me.pnlStatus.Location = New System.Drawing.Point(12, 506)
        Me.pnlStatus.Name = "pnlStatus"
        Me.pnlStatus.Size = New System.Drawing.Size(927, 46)
        Me.pnlStatus.TabIndex = 34
        '
        'dlgLoadCSV
        '
        Me.dlgLoadCSV.FileName = "OpenFileDialog1"
        '
        'frmSWRplotter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(949, 561)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlStatus)
        Me.Controls.Add(Me.pnlStart)
        Me.Controls.Add(Me.pnlFrequency)
        Me.Controls.Add(Me.tabData)
        Me.Controls.Add(Me.tsMain)
        Me.Controls.Add(Me.chartSWR)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSWRplotter"
        Me.Text = "SWR Plotter by N0CALL"
        CType(Me.chartSWR, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabData.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.pnlFrequency.ResumeLayout(False)
        Me.pnlFrequency.PerformLayout()
        Me.pnlStart.ResumeLayout(False)
        Me.pnlStatus.ResumeLayout(False)
        Me.pnlStatus.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btn160m As System.Windows.Forms.Button
    Friend WithEvents btn80m As System.Windows.Forms.Button
    Friend WithEvents btn30m As System.Windows.Forms.Button
    Friend WithEvents btn40m As System.Windows.Forms.Button
    Friend WithEvents btn12m As System.Windows.Forms.Button
    Friend WithEvents btn15m As System.Windows.Forms.Button
    Friend WithEvents btn17m As System.Windows.Forms.Button
    Friend WithEvents btn20m As System.Windows.Forms.Button
    Friend WithEvents btn6m As System.Windows.Forms.Button
    Friend WithEvents btn10m As System.Windows.Forms.Button
    Friend WithEvents btnStart1 As System.Windows.Forms.Button
    Friend WithEvents chartSWR As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtLowLimit As System.Windows.Forms.TextBox
    Friend WithEvents txtHighLimit As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnStop As System.Windows.Forms.Button
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lstSWR1 As System.Windows.Forms.ListBox
    Friend WithEvents tmrMain As System.Windows.Forms.Timer
    Friend WithEvents tsMain As System.Windows.Forms.ToolStrip
    Friend WithEvents tabData As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents lstSWR2 As System.Windows.Forms.ListBox
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents lstSWR3 As System.Windows.Forms.ListBox
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents lstSWR4 As System.Windows.Forms.ListBox
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents lstSWR5 As System.Windows.Forms.ListBox
    Friend WithEvents btnStart2 As System.Windows.Forms.Button
    Friend WithEvents btnStart3 As System.Windows.Forms.Button
    Friend WithEvents btnStart4 As System.Windows.Forms.Button
    Friend WithEvents btnStart5 As System.Windows.Forms.Button
    Friend WithEvents pnlFrequency As System.Windows.Forms.Panel
    Friend WithEvents pnlStart As System.Windows.Forms.Panel
    Friend WithEvents pnlStatus As System.Windows.Forms.Panel
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents dlgSaveCSV As System.Windows.Forms.SaveFileDialog
    Friend WithEvents dlgLoadCSV As System.Windows.Forms.OpenFileDialog
End Class
