Option Explicit On
Namespace RenbeTix.Support
Friend Class cConst

  '************************************************************************************************************
  ' Constants affecting basic program functioning and informing many other operations
  '************************************************************************************************************
  Public Const PROGRAM_NAME As String = "RenbeTix Payroll"
  ''' <summary>
  ''' YEAR2 is the last two digits of YEAR4; change both together.
  ''' </summary>
  Public Const YEAR4 As String = "2009"
  Public Const YEAR2 As String = "09"
  Public Const MINIMUM_VERSION As String = "3.09.2.04"

  ''' <summary>
  ''' Marks a missing date. A VB Date is a value type whose default is 1/1/0001, so an unset Date
  ''' does not equal NODATE.
  ''' </summary>
  Public Const NODATE As Date = #1/1/1753#
  ''' <summary>
  ''' A real amount of -1.00 cannot be told apart from this marker.
  ''' </summary>
  Public Const NOVALUE As Decimal = -1D  'in Tax Architect, -1 equates to no value due to data conversion issues




#Region " ACH "
  '***************************************************************************
  ' Constant:   NACTP_VENDOR_ID
  ' Summary:    Identifies the NACHA registered sponsor
  '               per the June 2003 ACH Rules
  ' Date:       19 OCT 04
  '***************************************************************************
  Public Const NACTP_VENDOR_ID As String = "1156"
#End Region

#Region " File "
  '************************************************************************************************************
  ' File management constants
  '************************************************************************************************************
  Public Const JET_CONNECTION_STEM As String = "Provider=Microsoft.Jet.OLEDB.4.0;"
#End Region

#Region " Payroll Threshholds & Hard Data "
  '***************************************************************************
  ' Constant:   WAGEBASE_HI_SDI
  ' Summary:    Ceiling for SDI for 2009 is $45,639.88
  ' Date:       09 APR 07
  '***************************************************************************
  Public Const WAGEBASE_HI_SDI As Decimal = 45639.88D
  '***************************************************************************
  ' Constant:   WEEKLIMIT_NY_SDI_E
  ' Summary:    this is the weekly maximum which states after Jan 1 2007
  '               that NYS does "not allow employers to subtract employee
  '               contributions in excess of 60 cents" for SDI
  ' Date:       19 SEP 06
  ' log:        09/09/07 (P4.09.2.18)  change to .60
  '***************************************************************************
  Public Const WEEKLIMIT_HI_SDI As Decimal = 4.39D
  ''' <summary>
  ''' Weekly cap on the employee NY SDI deduction: 0.60 a week, at most 31.20 over 52 weekly
  ''' periods.
  ''' </summary>
  Public Const WEEKLIMIT_NY_SDI_E As Decimal = 0.6D

#End Region

  Public Const RATE_MN_ADDASSESS As Decimal = 0.14D
  Public Const RATE_MN_FEDLOAN As Decimal = 0D

  Public Const RATE_NONRESIDENT_ALIEN As Decimal = 7180D 'Indiana from CodeVC6_2006_1

End Class
End Namespace
