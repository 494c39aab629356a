' Partial Windows Forms form class holding calibration inputs, outputs, progress bars and buttons
' for the W, power-factor and VAR stages, plus a save control. It also keeps form-level integer
' and floating-point fields for calibration values and a stage counter. A shared Sleep helper
' pauses the calling thread.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods with Handles clauses attach to these controls' events; assigning a
    ''' new control to one of these fields moves those handlers to the new control.
    ''' </summary>
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents F_CAL_W_IP As System.Windows.Forms.TextBox
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents F_CAL_W_PF_E As System.Windows.Forms.TextBox
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents F_CAL_W_PF As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents F_CAL_W_PF_IP As System.Windows.Forms.TextBox
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents F_CAL_W_PF_P As System.Windows.Forms.ProgressBar
    Friend WithEvents F_CAL_W_PF_B As System.Windows.Forms.Button
    Friend WithEvents F_CAL_W_D As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox26 As System.Windows.Forms.GroupBox
    Friend WithEvents F_CAL_VAR_D As System.Windows.Forms.RadioButton
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents F_CAL_VAR_P As System.Windows.Forms.ProgressBar
    Friend WithEvents F_CAL_VAR_B As System.Windows.Forms.Button
    Friend WithEvents F_CAL_VAR_E As System.Windows.Forms.TextBox
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents F_CAL_VAR As System.Windows.Forms.Label
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents F_CAL_VAR_IP As System.Windows.Forms.TextBox
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents F_CAL_W_PF_D As System.Windows.Forms.RadioButton
    Friend WithEvents Save_Cal As System.Windows.Forms.Button
    Friend WithEvents Save_Status As System.Windows.Forms.ProgressBar
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox27 As System.Windows.Forms.GroupBox
    Friend WithEvents Start_Curr_NL As System.Windows.Forms.TextBox
    Friend WithEvents Max_Volt_NL As System.Windows.Forms.TextBox
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal, so storing it in any of the integer fields below needs a
    ''' conversion, which fails if the value is outside that field's range.
    ''' </summary>
    Friend WithEvents Meter_const_num As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label60 As System.Windows.Forms.Label

    ''' <summary>
    ''' Class-level Dim fields are Private and start at 0, so the stage counters begin at zero until
    ''' code assigns them.
    ''' </summary>
    Dim Calibration_Stage As Integer
    Dim Calibration_Stage_R As Integer

    ''' <summary>
    ''' SByte holds -128 to 127; with Visual Basic's default overflow checking, converting 200 into
    ''' it throws OverflowException.
    ''' </summary>
    Dim PH_DELAY As SByte
    Dim W_OFF As Integer
    ''' <summary>
    ''' UInt16 fields accept 0 to 65535, and Int16 fields accept -32768 to 32767; out-of-range
    ''' conversions throw instead of wrapping.
    ''' </summary>
    Dim W_GAIN As UInt16
    Dim W_GLSB As UInt16
    Dim I_RMS_OFF As Int16
    Dim V_RMS_OFF As Int16
    Dim I_RMS_GLSB As UInt16
    Dim V_RMS_GLSB As UInt16
    Dim VA_GLSB As UInt16
    Dim I_RMS_GAIN As UInt16
    Dim V_RMS_GAIN As UInt16
    Dim VA_GAIN As UInt16
    Dim CF_NUM As UInt16
    ''' <summary>
    ''' Byte limits each denominator to 0 through 255, while the paired numerator can go up to
    ''' 65535.
    ''' </summary>
    Dim CF_DEN As Byte
    Dim CF_NUM_R As UInt16
    Dim CF_DEN_R As Byte
    Dim VAR_OFF As Integer
    Dim VAR_GAIN As UInt16
    Dim VAR_GLSB As UInt16
    ''' <summary>
    ''' These Double fields start at 0.0, so dividing by one before it is set gives Infinity or NaN
    ''' rather than an exception.
    ''' </summary>
    Dim STD_W As Double
    Dim STD_VA As Double
    Dim STD_VAR As Double

    ''' <summary>
    ''' Sleep is Shared, so it needs no form instance. It blocks the
    ''' calling thread for the whole interval. On the UI thread, the form stops repainting and its
    ''' Windows Forms timers cannot tick until it returns.
    ''' </summary>
    Public Shared Sub Sleep(ByVal milliseconds As Integer)
        ' A value of 0 gives up the rest of the time slice, -1 waits forever, and any other
        ' negative value throws ArgumentOutOfRangeException.
        System.Threading.Thread.Sleep(milliseconds)
    End Sub

End Class
