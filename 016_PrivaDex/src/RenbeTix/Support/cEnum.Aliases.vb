Option Explicit On

Namespace RenbeTix.Support

  ' Names the data classes use for members of the enums in cEnum.vb; each member takes the value
  ' of the one it stands for.
  Partial Friend Class cEnum

    ''' <summary>
    ''' An issued check or payment is stored Active.
    ''' </summary>
    Public Enum CheckStatus As Integer
      Issued = Status.Active
    End Enum

    ''' <summary>
    ''' The bits of HoursMap.
    ''' </summary>
    Public Enum HoursSwitches As Integer
      Hourly = HoursMap.Hours
      Pieces = HoursMap.Pieces
      Sales = HoursMap.Sales
    End Enum

    ''' <summary>
    ''' aCoDed.Priority: Mandatory deductions go to every employee, State ones by TaxState.
    ''' </summary>
    Public Enum Priority As Integer
      Mandatory = DedPriority.Always
      State = DedPriority.ByState
    End Enum

    ''' <summary>
    ''' aCoInc.Anchor of the incomes a new employee gets without a template.
    ''' </summary>
    Public Enum Anchor As Integer
      Regular = IncAnchor.RegularWages
      Tax = IncAnchor.OvertimeWages
    End Enum

    Public Enum DedSwitch As Integer
      Round = DedSwitches.Round
      Withhold = DedSwitches.Withhold
    End Enum

    Public Enum EmSwitch As Integer
      FederalWithhold = EmSwitches.WithholdFederal
      StateWithhold = EmSwitches.WithholdState
      LocalWithhold = EmSwitches.WithholdLocal
    End Enum

    ''' <summary>
    ''' The leave codes that Payroll shifts by 1000 when an amount is given: the three calculated
    ''' Earn codes, and the Use code ByHour (ByHour + 1000 is PreDeductHrs).
    ''' </summary>
    Public Enum LvCalculation As Integer
      PercentOfEarn = LvEarnCalculation.ByPeriod
      PercentOfEarnThisPy = LvEarnCalculation.ByHour
      PercentOfIncome = LvEarnCalculation.ByPercentageOfIncome
      PercentOfEmployee = LvUseCalculation.ByHour
    End Enum

  End Class

End Namespace
