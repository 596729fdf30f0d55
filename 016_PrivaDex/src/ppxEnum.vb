' Groups related enumerations as nested types of ppxEnum, so other code refers to them as
' ppxEnum.Name; the class holds only these declarations, with no state or methods.
Imports Microsoft.VisualBasic

Public Class ppxEnum
	''' <summary>
	''' Values run in blocks: 1–18, then 100–104 for the state-prefixed members, then 200–213 for
	''' the Hourly and Percent variants.
	''' </summary>
	Public Enum DeductionCalculation
		Federal = 1
		State = 2
		Percent = 3
		CoPercent = 4
		Variable = 5
		Fixed = 6
		MatchTips = 7
		Hourly = 8
		CoHourly = 9
		EIC_Single = 10
		EIC_Married = 11
		EIC_Dual = 12
		Annual = 13
		Piece = 14
		AgPercent = 15
		PercentDeduction = 16
		PercentAfterTax = 17
		NoCalc = 18
		IN_County = 100
		OH_School = 101
		NY_NewYorkResident = 102
		NY_YonkersResident = 103
		NY_YonkersNonResident = 104
		Hourly_Dp = 200
		Hourly_J1 = 201
		Hourly_J2 = 202
		Hourly_J3 = 203
		Percent_Dp = 210
		Percent_J1 = 211
		Percent_J2 = 212
		Percent_J3 = 213
	End Enum

	Public Enum ExistingRecordOption
		Skip = 1
		DoubleUp = 2
	End Enum

	''' <summary>
	''' Each value equals that period's count per year, e.g. Biweekly = 26.
	''' </summary>
	Public Enum Frequency
		Daily = 365
		Weekly = 52
		Biweekly = 26
		Semimonthly = 24
		Monthly = 12
		Quarterly = 4
		Semiannually = 2
		Annually = 1
	End Enum

	''' <summary>
	''' Values are distinct powers of two, so form types can be combined with Or and tested with
	''' And.
	''' </summary>
	Public Enum FormType
		MISC = 1
		DIV = 2
		INT = 4
		R = 8
	End Enum

	Public Enum ReportingType
		Income = 1
		CompanyPaid = 2
		NetPay = 3
		TaxDeduction_Payroll = 4
		NonMonetary_Payroll = 5

		DpoLine = 10
		DpoAmount = 11
		DpoLineRefund = 12

		Compensation = 20
		TaxDeduction_1099 = 21
		NonMonetary_1099 = 22
	End Enum

	Public Enum IncomeCalculation
		Hourly = 1
		Piece = 2
		Salary = 3
		Variable = 4
		Fixed = 5
		PercentOfSales = 6
		HourlyNoCount = 7
		HoursAndAmount = 8
	End Enum

	Public Enum Sex
		Male = 1
		Female = 2
		Unknown = 3
	End Enum

	Public Enum Status
		Active = 1
		Inactive = 2
		Modified = 4
		Deleted = 5
		Voided = 7
	End Enum
End Class
