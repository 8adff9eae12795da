''' <summary> The Help screen: how to use the program. The Close button closes it. </summary>
Public Class frmHelp

    ''' <summary>
    ''' Runs on each load of the form and fills the help box from the literal below, so the help
    ''' text lives only in this handler and changes to the program's controls must be matched here
    ''' by hand.
    ''' </summary>
    Private Sub frmHelp_Load(ByVal sender As System.Object, _
                             ByVal e As System.EventArgs) _
                             Handles MyBase.Load

        ' Each line feed in the text becomes a carriage return and line feed, the break that a
        ' Windows Forms TextBox shows as a new line; the blank lines between the paragraphs then
        ' appear as empty lines.
        txtHelp.Text = Replace(
"SWR Plotter measures the SWR of an antenna across an amateur band. It drives PowerSDR over its CAT serial link: at each frequency it sets VFO A, keys TUNE and reads the SWR meter.

SETUP: choose the CAT serial port that PowerSDR listens on, your ITU region, the TUNE power level, the number of points in a plot and the time to wait for PowerSDR's replies. Setup opens by itself when no port is set.

STATUS: the line at the bottom is green when PowerSDR answers and is on, and red when PowerSDR is off or does not answer. The chart and the Start buttons work only when PowerSDR is on and a band is chosen.

BAND: click a band button. The starting and ending frequencies are set to the band's edges in your ITU region, and the chart shows that band. You may type other limits within the band; changing a limit clears the plots.

CHART TITLE: the text typed here is shown above the chart.

START ANALYSIS (PLOT #1 TO #5): sweeps from the starting to the ending frequency and measures the SWR at each point. The curve is drawn in the colour of its button and its points are listed under the plot's tab. PowerSDR's settings are restored at the end.

STOP ANALYSIS: ends a sweep; that plot is cleared.

SAVE RESULTS: writes the plots to a CSV file. LOAD CSV reads such a file back, with its band and points.

CLEAR RESULTS: clears all plots.

MAX SWR: the top of the chart's SWR axis.

PRINT and PRINT PREVIEW: one page for each plot, with the chart and the plot's points.", vbLf, vbCrLf)

    End Sub 'frmHelp_Load

    ''' <summary>
    ''' The only way out of the form besides its window frame; it does nothing but close the form.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, _
                               ByVal e As System.EventArgs) _
                               Handles btnClose.Click

        Me.Close()

    End Sub 'btnClose_Click

End Class
