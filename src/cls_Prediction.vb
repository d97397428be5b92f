Public Class cls_Prediction : Inherits frm_Chart_Settings

  Public Sub prc_MovingAverage()

    Dim sv_argument As String
    Dim sv_period As String
    Dim sv_resultName As String

    If cls_Variables.sv_rbt_MovingAverage_Yoko Then
      sv_argument = "X"
      sv_period = "2"
      sv_resultName = ""
    Else
      sv_argument = "Y"
      sv_period = "2"
      sv_resultName = ""
    End If

    With frm_Main
      If frm_Chart_Settings.chk_MovingAverage_Simple.Checked Then
        ' Only the simple average writes output. The period comes from cls_Variables, and the
        ' formula reads the Y values of the first series and writes the averages into the Y
        ' values of Series2.
        .Chart1.DataManipulator.FinancialFormula(DataVisualization.Charting.FinancialFormula.MovingAverage, cls_Variables.sv_cmb_MovingAverage_Period,
                                                 .Chart1.Series(0).Name, "Series2:Y")
      End If
      If frm_Chart_Settings.chk_MovingAverage_Exponential.Checked Then
      End If
      If frm_Chart_Settings.chk_MovingAverage_Triangular.Checked Then
      End If
      If frm_Chart_Settings.chk_MovingAverage_Weighted.Checked Then
      End If
      ' Repaints Chart1 so the computed series shows without waiting for another paint.
      .Chart1.Invalidate()
    End With

  End Sub

  Public Sub prc_RegressiveForecasting()
    With frm_Main
      Select Case frm_Chart_Settings.cmb_Regressive_Type.SelectedIndex
        Case 0
        Case 1
        Case 2
      End Select
    End With

  End Sub

End Class
