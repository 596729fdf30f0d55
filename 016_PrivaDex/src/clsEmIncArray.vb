' clsEmIncArray: the same class as 015's Payroll.EmployeeIncentiveList, under the name PrivaDex's files use, on
' PrivaDex's own company connection (go_Company) and its own cEnum.
Imports PrivaDex.RenbeTix
Imports PrivaDex.RenbeTix.Support

  ''' <summary>
  ''' Pay items of one employee. Items refer to each other by IdCoInc, not by Id.
  ''' </summary>
  Friend Class clsEmIncArray : Inherits ArrayList

    ''' <summary>
    ''' If an item's shift chain leads back to that item, its link is cleared and the method returns
    ''' without recalculating. For example, A shifting from B and B from A leaves A unlinked.
    ''' </summary>
    Sub ShiftFix()
      'the earn is shifted for scenary when user delete a earn that is used to calculate this one

      'remove the shift with no coinc related 
      '(all earns have the inc made reference deleted by user from comapny)
      Dim bExit As Boolean = False
      For Each oEmInc As clsEmInc In Me
        Dim iIdCoInc As Integer = oEmInc.IdCoInc
        Dim iIdCoIncShift As Integer = oEmInc.ShiftIdCoInc

        'go level by level in order to check a parent made a circular reference
        If iIdCoIncShift <> 0 Then
          Dim iSteps As Integer = 0
          Do
            'a chain that has not come back within Count steps loops among other items
            iSteps += 1
            If iSteps > Me.Count Then Exit Do
            Dim iIdCoIncShiftNew As Integer = 0
            For Each oEmIncX As clsEmInc In Me
              If oEmIncX.IdCoInc = iIdCoIncShift Then
                iIdCoIncShiftNew = oEmIncX.ShiftIdCoInc
                Exit For
              End If
            Next
            iIdCoIncShift = iIdCoIncShiftNew
            If iIdCoIncShift = 0 Then Exit Do

            If iIdCoIncShift = iIdCoInc Then
              'remove the shifting informations - clear the link
              oEmInc.ShiftIdCoInc = 0
              bExit = True

              Exit Do
            End If

          Loop
        End If
        If bExit Then Exit For
      Next
      If bExit Then Exit Sub

      Dim bRefresh As Boolean
      ' A changed rate can change the items shifted from it, so passes repeat until one pass
      ' changes nothing.
      Do
        'calculating the shift - make a chain calculation
        bRefresh = False

        For Each oEmInc As clsEmInc In Me
          If oEmInc.ShiftIdCoInc <> 0 And oEmInc.Status <> cEnum.Status.Deleted Then
            If mCalcShifting(oEmInc) = True Then bRefresh = True
          End If
        Next
      Loop Until bRefresh = False
    End Sub

    ''' <summary>
    ''' Percent multiplies, so 20.00 × 1.5 = 30.00, and the other method adds, so 20.00 + 2.5 =
    ''' 22.50. The result is rounded to at most six decimals both when compared and when stored, so
    ''' repeated passes settle.
    ''' </summary>
    Private Function mCalcShifting(ByVal aoEmInc As clsEmInc) As Boolean
      'calculate the amount of earn based on other earn with a shift% asserted


      'Search for earn that will have this shift
      Dim bUpdate As Boolean = False
      For Each oEmIncX As clsEmInc In Me
        If oEmIncX IsNot aoEmInc Then
          If aoEmInc.ShiftIdCoInc = oEmIncX.IdCoInc Then
            If aoEmInc.ShiftMethod = cEnum.ShiftMethod.Multiply Then

              If aoEmInc.Rate <> CDec(Format(oEmIncX.Rate * aoEmInc.ShiftRate, "0.00####")) Then
                aoEmInc.Calculation = oEmIncX.Calculation
                aoEmInc.Rate = CDec(Format(oEmIncX.Rate * aoEmInc.ShiftRate, "0.00####"))
                bUpdate = True
              End If
            Else
              If aoEmInc.Rate <> CDec(Format(oEmIncX.Rate + aoEmInc.ShiftRate, "0.00####")) Then
                aoEmInc.Calculation = oEmIncX.Calculation
                aoEmInc.Rate = CDec(Format(oEmIncX.Rate + aoEmInc.ShiftRate, "0.00####"))
                bUpdate = True
              End If
            End If
            Exit For
          End If
        End If
      Next

      Return bUpdate
    End Function

    ''' <summary>
    ''' The base is the first RegularWages item's rate. For a base of 20, OvertimeWages becomes 30 and
    ''' DoubletimeWages becomes 40; only unlinked items with status Active change.
    ''' </summary>
    Sub OvertimeFix()
      Dim bFindSalary As Boolean = False
      Dim oHonorarium As Decimal

      For Each oEmInc As clsEmInc In Me
        If oEmInc.Anchor = Support.cEnum.IncAnchor.RegularWages Then
          oHonorarium = oEmInc.Rate
          bFindSalary = True
          Exit For
        End If
      Next

      If bFindSalary = False Then Exit Sub

      If go_Company.GetSetting("Settings", "Automatic Overtime", "True") Then
        For Each oEmInc As clsEmInc In Me
          If oEmInc.Anchor = Support.cEnum.IncAnchor.OvertimeWages And _
             oEmInc.Status = cEnum.Status.Active And oEmInc.ShiftIdCoInc = 0 Then
            oEmInc.Rate = CType(Convert.ToDouble(oHonorarium) * 1.5, Decimal)
          End If
          If oEmInc.Anchor = Support.cEnum.IncAnchor.DoubletimeWages And _
             oEmInc.ShiftIdCoInc = 0 And oEmInc.Status = cEnum.Status.Active Then
            oEmInc.Rate = oHonorarium * 2
          End If
        Next
      End If
    End Sub

  End Class
