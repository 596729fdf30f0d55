' Prints 1099 forms, picking one of four page routines by a type string; each routine works out
' which numbered F1099 nodes in pr_Args.RpXML belong to the current pr_Args.Page and draws each at
' a fixed point on the page. Remote display draws every slot of the page through SetLayout plus
' the control number, local preview shows a single form per page, and printing sends each slot to
' an OutputType-driven routine that chooses which drawing steps to run. MISC, DIV and the other
' types put two forms on a page at y 25 and 575, while INT puts three at y 10, 377 and 743. All
' state comes from the inherited pr_Args, and pages are numbered from 1.
Imports System.Drawing

Partial Public Class cPsTX_US_1099 : Inherits RenbeTix.Print_2009.cPsBase
    'Last Reviewed: 02-05-09

#Region " Form UI Procedures "
    ''' <summary>
    ''' pr_Args is assigned first so it is already in place when pr_LoadLayout runs; unlike the 1096
    ''' and 940 classes, no flags are derived here, because OutputType is read at print time by the
    ''' Form_*_Empty routines.
    ''' </summary>
    Sub New(ByVal au_PrArgs As RenbeTix.Print.cPrBase.PrArgsType)
        pr_Args = au_PrArgs
        pr_LoadLayout()

    End Sub

#End Region

#Region " Print Page "
    ''' <summary>
    ''' The type string is matched exactly as given; any other value, including an empty string,
    ''' falls through to Print_Common.
    ''' </summary>
    Sub Print(ByVal as_Type As String)
        'Pass control to the print function for the form type

        Select Case as_Type

            Case "MISC"
                Print_MISC()

            Case "DIV"
                Print_DIV()

            Case "INT"
                Print_INT()

            Case Else

                Print_Common()

        End Select

    End Sub

#Region " 99-MISC "
    ''' <summary>
    ''' In remote display and print modes, page p holds forms (p-1)*2+1 and (p-1)*2+2, so page 3
    ''' holds forms 5 and 6; in local preview, page p shows form p alone.
    ''' </summary>
    Private Sub Print_MISC()
        'This function prints the 1099-MISC Form
        Dim li_Layout As Int32 'XMLNode Index
        Dim lp_Layout As Point
        Dim ln_Data As Xml.XmlNode = Nothing
        ' The remote test must come before the plain IsDisplayed test, because a remote display
        ' also has IsDisplayed set and would otherwise take the single-form preview branch.
        If pr_Args.IsDisplayed And pr_Args.IsRemote Then
            'Get Layout Number for page
            li_Layout = ((pr_Args.Page - 1) * 2) + 1
            'Retrieve the Layout page from XML
            ln_Data = pr_Args.RpXML.SelectSingleNode("//F1099[@Number=" & li_Layout & "]")
            ' The first form of a pair goes in the upper slot at (25, 25); the second form goes
            ' 550 units lower at (25, 575).
            lp_Layout = New Point(25, 25)
            SetLayout_MISC(lp_Layout)
            ControlNumber(ln_Data, lp_Layout)
            'Get Layout Number for page
            li_Layout = ((pr_Args.Page - 1) * 2) + 2
            'Retrieve the Layout page from XML
            If Not IsNothing(pr_Args.RpXML.SelectSingleNode("//F1099[@Number=" & li_Layout & "]")) Then
                ln_Data = pr_Args.RpXML.SelectSingleNode("//F1099[@Number=" & li_Layout & "]")
                lp_Layout = New Point(25, 575)
                SetLayout_MISC(lp_Layout)
                ControlNumber(ln_Data, lp_Layout)
            End If
        ElseIf pr_Args.IsDisplayed Then
            'Print a Preview of the Forms
            lp_Layout = New Point(25, 25)
            ' The preview uses the page number as the form number directly, so page 4 shows form 4
            ' in the upper slot with nothing below it.
            ln_Data = pr_Args.RpXML.SelectSingleNode("//F1099[@Number=" & pr_Args.Page & "]")
            SetLayout_MISC(lp_Layout)
            ControlNumber(ln_Data, lp_Layout)
        Else
            'Print the Forms
            'Get Layout Number for page
            li_Layout = ((pr_Args.Page - 1) * 2) + 1
            lp_Layout = New Point(25, 25)
            'Retrieve the Layout page from XML
            ln_Data = pr_Args.RpXML.SelectSingleNode("//F1099[@Number=" & li_Layout & "]")
            ' Printing skips SetLayout_MISC and leaves the choice of drawing steps to
            ' Form_MISC_Empty, which decides them from OutputType.
            Form_MISC_Empty(ln_Data, lp_Layout)

            'Get Layout Number for page
            li_Layout = ((pr_Args.Page - 1) * 2) + 2
            If Not IsNothing(pr_Args.RpXML.SelectSingleNode("//F1099[@Number=" & li_Layout & "]")) Then
                'Retrieve the Layout page from XML
                ln_Data = pr_Args.RpXML.SelectSingleNode("//F1099[@Number=" & li_Layout & "]")
                lp_Layout = New Point(25, 575)
                Form_MISC_Empty(ln_Data, lp_Layout)
            End If

        End If
    End Sub
    ''' <summary>
    ''' Picks the drawing steps for one form from OutputType: 1 and 3 draw the same three steps, 2
    ''' and 6 draw only the control number, and 11, 13, 17 and 18 draw a position-only piece before
    ''' the data-driven ones. Cases 12 and 14 use only the point and ignore ln_Data, and any other
    ''' value, such as 4 or 15, draws nothing.
    ''' </summary>
    Private Sub Form_MISC_Empty(ByVal ln_Data As Xml.XmlNode, ByVal lp_Layout As Point)
        'Print txt From XMl Node 
        Select Case pr_Args.OutputType
            Case 1
                ControlNumber(ln_Data, lp_Layout)
                Payers(ln_Data, lp_Layout)
                ControlNumber_Side(ln_Data, lp_Layout)

            Case 2
                ControlNumber(ln_Data, lp_Layout)

            Case 3
                ControlNumber(ln_Data, lp_Layout)
                Payers(ln_Data, lp_Layout)
                ControlNumber_Side(ln_Data, lp_Layout)

            Case 5
                ControlNumber(ln_Data, lp_Layout)
                Payers(ln_Data, lp_Layout)

            Case 6
                ControlNumber(ln_Data, lp_Layout)

            Case 11
                Payers_Empty(lp_Layout)
                ControlNumber(ln_Data, lp_Layout)

            Case 12
                ExtraFields(lp_Layout)

            Case 13
                PayerFiler_Empty(lp_Layout)
                ControlNumber(ln_Data, lp_Layout)
                Payers(ln_Data, lp_Layout)
                ControlNumber_Side(ln_Data, lp_Layout)

            Case 14
                ExtraFields_MISC(lp_Layout)

            Case 17
                FilerRecipient_Empty(lp_Layout)
                ControlNumber(ln_Data, lp_Layout)
                Payers(ln_Data, lp_Layout)

            Case 18
                FilerIRS_Empty(lp_Layout)
                ControlNumber(ln_Data, lp_Layout)

        End Select
    End Sub
    ''' <summary>
    ''' Forwards only the point to Layout_MISC; the display branches call it before ControlNumber
    ''' for each slot.
    ''' </summary>
    Private Sub SetLayout_MISC(ByVal lp_Layout As Point)
        Layout_MISC(lp_Layout)
    End Sub
#End Region

#Region " 99-DIV "
    ''' <summary>
    ''' Uses the same two-per-page numbering and slot points as Print_MISC, but calls the
    ''' DIV-specific layout and control-number routines; page 2 holds forms 3 and 4.
    ''' </summary>
    Private Sub Print_DIV()
        'This function prints the 1099-DIV Form
        Dim li_Layout As Int32 'XMLNode Index
        Dim lp_Layout As Point
        Dim ln_Data As Xml.XmlNode = Nothing
        ' As in Print_MISC, the remote test comes first because a remote display also satisfies
        ' IsDisplayed.
        If pr_Args.IsDisplayed And pr_Args.IsRemote Then
            'Get Layout Number for page
            li_Layout = ((pr_Args.Page - 1) * 2) + 1
            'Retrieve the Layout page from XML
            ln_Data = pr_Args.RpXML.SelectSingleNode("//F1099[@Number=" & li_Layout & "]")
            lp_Layout = New Point(25, 25)
            SetLayout_DIV(lp_Layout)
            ControlNumber_DIV(ln_Data, lp_Layout)
            'Get Layout Number for page
            li_Layout = ((pr_Args.Page - 1) * 2) + 2
            'Retrieve the Layout page from XML
            If Not IsNothing(pr_Args.RpXML.SelectSingleNode("//F1099[@Number=" & li_Layout & "]")) Then
                ln_Data = pr_Args.RpXML.SelectSingleNode("//F1099[@Number=" & li_Layout & "]")
                lp_Layout = New Point(25, 575)
                SetLayout_DIV(lp_Layout)
                ControlNumber_DIV(ln_Data, lp_Layout)
            End If
        ElseIf pr_Args.IsDisplayed Then
            'Print a Preview of the Forms
            lp_Layout = New Point(25, 25)
            ' The preview again maps page p to form p and draws it in the upper slot only.
            ln_Data = pr_Args.RpXML.SelectSingleNode("//F1099[@Number=" & pr_Args.Page & "]")
            SetLayout_DIV(lp_Layout)
            ControlNumber_DIV(ln_Data, lp_Layout)
        Else
            'Print the Forms
            'Get Layout Number for page
            li_Layout = ((pr_Args.Page - 1) * 2) + 1
            lp_Layout = New Point(25, 25)
            'Retrieve the Layout page from XML
            ln_Data = pr_Args.RpXML.SelectSingleNode("//F1099[@Number=" & li_Layout & "]")
            ' Both print slots go through Form_DIV_Empty, which chooses what to draw from
            ' OutputType.
            Form_DIV_Empty(ln_Data, lp_Layout)

            'Get Layout Number for page
            li_Layout = ((pr_Args.Page - 1) * 2) + 2
            If Not IsNothing(pr_Args.RpXML.SelectSingleNode("//F1099[@Number=" & li_Layout & "]")) Then
                'Retrieve the Layout page from XML
                ln_Data = pr_Args.RpXML.SelectSingleNode("//F1099[@Number=" & li_Layout & "]")
                lp_Layout = New Point(25, 575)
                Form_DIV_Empty(ln_Data, lp_Layout)
            End If

        End If
    End Sub
    ''' <summary>
    ''' Handles fewer OutputType values than Form_MISC_Empty: only 1, 2, 3, 11, 12, 13 and 14 draw
    ''' anything, so 5, 6, 17 and 18, which draw on MISC forms, draw nothing here.
    ''' </summary>
    Private Sub Form_DIV_Empty(ByVal ln_Data As Xml.XmlNode, ByVal lp_Layout As Point)
        'Print txt From XMl Node 
        Select Case pr_Args.OutputType
            Case 1
                ControlNumber_DIV(ln_Data, lp_Layout)
                Payers_DIV(ln_Data, lp_Layout)
                ControlNumber_Side_DIV(ln_Data, lp_Layout)

            Case 2
                ControlNumber_DIV(ln_Data, lp_Layout)

            Case 3
                ControlNumber_DIV(ln_Data, lp_Layout)
                Payers_DIV(ln_Data, lp_Layout)
                ControlNumber_Side_DIV(ln_Data, lp_Layout)

            Case 11
                Payers_Empty_DIV(lp_Layout)
                ControlNumber_DIV(ln_Data, lp_Layout)

            Case 12
                FilerCopyC_DIV(lp_Layout)

            Case 13
                PayerFiler_Empty_DIV(lp_Layout)
                ControlNumber_DIV(ln_Data, lp_Layout)
                Payers_DIV(ln_Data, lp_Layout)
                ControlNumber_Side_DIV(ln_Data, lp_Layout)

            Case 14
                ExtraFields_DIV(lp_Layout)

        End Select
    End Sub
    ''' <summary>
    ''' Forwards the slot point to Layout_DIV; only the display branches of Print_DIV call it.
    ''' </summary>
    Private Sub SetLayout_DIV(ByVal lp_Layout As Point)
        Layout_DIV(lp_Layout)
    End Sub
#End Region

#Region " 99-INT "
    ''' <summary>
    ''' Page p holds forms (p-1)*3+1 through (p-1)*3+3, so page 2 holds forms 4, 5 and 6, placed at
    ''' x 37 and y 10, 377 and 743, which puts 366 or 367 units between slots.
    ''' </summary>
    Private Sub Print_INT()
        'This function prints the 1099-INT Form, three layouts to a page
        Dim li_Layout As Int32 'XMLNode Index
        Dim lp_Layout As Point
        Dim ln_Data As Xml.XmlNode = Nothing
        If pr_Args.IsDisplayed And pr_Args.IsRemote Then
            'Get Layout Number for page
            li_Layout = ((pr_Args.Page - 1) * 3) + 1
            'Retrieve the Layout page from XML
            ln_Data = pr_Args.RpXML.SelectSingleNode("//F1099[@Number=" & li_Layout & "]")
            ' The INT slots start at (37, 10) rather than the (25, 25) used by the two-per-page
            ' forms.
            lp_Layout = New Point(37, 10)
            SetLayout_INT(lp_Layout)
            ControlNumber_INT(ln_Data, lp_Layout)
            'Get Layout Number for page
            li_Layout = ((pr_Args.Page - 1) * 3) + 2
            ' The second and third slots are each checked on their own; with 7 forms, page 3 finds
            ' form 7 only, and both later lookups return nothing, so those slots stay blank.
            If Not IsNothing(pr_Args.RpXML.SelectSingleNode("//F1099[@Number=" & li_Layout & "]")) Then
                ln_Data = pr_Args.RpXML.SelectSingleNode("//F1099[@Number=" & li_Layout & "]")
                lp_Layout = New Point(37, 377)
                SetLayout_INT(lp_Layout)
                ControlNumber_INT(ln_Data, lp_Layout)
            End If
            'Get Layout Number for page
            li_Layout = ((pr_Args.Page - 1) * 3) + 3
            If Not IsNothing(pr_Args.RpXML.SelectSingleNode("//F1099[@Number=" & li_Layout & "]")) Then
                ln_Data = pr_Args.RpXML.SelectSingleNode("//F1099[@Number=" & li_Layout & "]")
                lp_Layout = New Point(37, 743)
                SetLayout_INT(lp_Layout)
                ControlNumber_INT(ln_Data, lp_Layout)
            End If
        ElseIf pr_Args.IsDisplayed Then
            'Print a Preview of the Forms
            lp_Layout = New Point(25, 25)
            ln_Data = pr_Args.RpXML.SelectSingleNode("//F1099[@Number=" & pr_Args.Page & "]")
            SetLayout_INT(lp_Layout)
            ControlNumber_INT(ln_Data, lp_Layout)
        Else
            'Print the Forms
            'Get Layout Number for page
            li_Layout = ((pr_Args.Page - 1) * 3) + 1
            lp_Layout = New Point(37, 10)
            'Retrieve the Layout page from XML
            ln_Data = pr_Args.RpXML.SelectSingleNode("//F1099[@Number=" & li_Layout & "]")
            ' Each of the up to three print slots goes through Form_INT_Empty with its own point.
            Form_INT_Empty(ln_Data, lp_Layout)

            'Get Layout Number for page
            li_Layout = ((pr_Args.Page - 1) * 3) + 2
            If Not IsNothing(pr_Args.RpXML.SelectSingleNode("//F1099[@Number=" & li_Layout & "]")) Then
                ln_Data = pr_Args.RpXML.SelectSingleNode("//F1099[@Number=" & li_Layout & "]")
                lp_Layout = New Point(37, 377)
                Form_INT_Empty(ln_Data, lp_Layout)
            End If

            'Get Layout Number for page
            li_Layout = ((pr_Args.Page - 1) * 3) + 3
            If Not IsNothing(pr_Args.RpXML.SelectSingleNode("//F1099[@Number=" & li_Layout & "]")) Then
                ln_Data = pr_Args.RpXML.SelectSingleNode("//F1099[@Number=" & li_Layout & "]")
                lp_Layout = New Point(37, 743)
                Form_INT_Empty(ln_Data, lp_Layout)
            End If

        End If
    End Sub
    ''' <summary>
    ''' Accepts the same OutputType values as Form_DIV_Empty (1, 2, 3, 11, 12, 13 and 14) and draws
    ''' nothing for any other value.
    ''' </summary>
    Private Sub Form_INT_Empty(ByVal ln_Data As Xml.XmlNode, ByVal lp_Layout As Point)
        'Print txt From XMl Node 
        Select Case pr_Args.OutputType
            Case 1
                ControlNumber_INT(ln_Data, lp_Layout)
                Payers_INT(ln_Data, lp_Layout)
                ControlNumber_Side_INT(ln_Data, lp_Layout)

            Case 2
                ControlNumber_INT(ln_Data, lp_Layout)

            Case 3
                ControlNumber_INT(ln_Data, lp_Layout)
                Payers_INT(ln_Data, lp_Layout)
                ControlNumber_Side_INT(ln_Data, lp_Layout)

            Case 11
                Payers_Empty_INT(lp_Layout)
                ControlNumber_INT(ln_Data, lp_Layout)

            Case 12
                FilerCopyC_INT(lp_Layout)

            Case 13
                PayerFiler_Empty_INT(lp_Layout)
                ControlNumber_INT(ln_Data, lp_Layout)
                Payers_INT(ln_Data, lp_Layout)
                ControlNumber_Side_INT(ln_Data, lp_Layout)

            Case 14
                ExtraFields_INT(lp_Layout)

        End Select
    End Sub
    ''' <summary>
    ''' Forwards the slot point to Layout_INT; only the display branches of Print_INT call it, once
    ''' per slot that is drawn.
    ''' </summary>
    Private Sub SetLayout_INT(ByVal lp_Layout As Point)
        Layout_INT(lp_Layout)
    End Sub
#End Region

#Region " Other 1099 Forms "
    ''' <summary>
    ''' Serves every type string other than MISC, DIV and INT, using the same two-per-page numbering
    ''' and slot points as Print_MISC.
    ''' </summary>
    Private Sub Print_Common()
        'This function prints the other 1099 Forms
        Dim li_Layout As Int32 'XMLNode Index
        Dim lp_Layout As Point
        Dim ln_Data As Xml.XmlNode = Nothing
        ' The remote test must precede the plain IsDisplayed test, as in the other page routines.
        If pr_Args.IsDisplayed And pr_Args.IsRemote Then
            'Get Layout Number for page
            li_Layout = ((pr_Args.Page - 1) * 2) + 1
            'Retrieve the Layout page from XML
            ln_Data = pr_Args.RpXML.SelectSingleNode("//F1099[@Number=" & li_Layout & "]")
            lp_Layout = New Point(25, 25)
            SetLayout_Common(lp_Layout)
            ControlNumber_Common(ln_Data, lp_Layout)
            'Get Layout Number for page
            li_Layout = ((pr_Args.Page - 1) * 2) + 2
            'Retrieve the Layout page from XML
            If Not IsNothing(pr_Args.RpXML.SelectSingleNode("//F1099[@Number=" & li_Layout & "]")) Then
                ln_Data = pr_Args.RpXML.SelectSingleNode("//F1099[@Number=" & li_Layout & "]")
                lp_Layout = New Point(25, 575)
                SetLayout_Common(lp_Layout)
                ControlNumber_Common(ln_Data, lp_Layout)
            End If
        ElseIf pr_Args.IsDisplayed Then
            'Print a Preview of the Forms
            lp_Layout = New Point(25, 25)
            ' In preview, page p shows form p alone in the upper slot.
            ln_Data = pr_Args.RpXML.SelectSingleNode("//F1099[@Number=" & pr_Args.Page & "]")
            SetLayout_Common(lp_Layout)
            ControlNumber_Common(ln_Data, lp_Layout)
        Else
            'Print the Forms
            'Get Layout Number for page
            li_Layout = ((pr_Args.Page - 1) * 2) + 1
            lp_Layout = New Point(25, 25)
            'Retrieve the Layout page from XML
            ln_Data = pr_Args.RpXML.SelectSingleNode("//F1099[@Number=" & li_Layout & "]")
            ' The print path calls neither SetLayout_Common nor Layout_Common for either slot.
            Form_Common_Empty(ln_Data, lp_Layout)

            'Get Layout Number for page
            li_Layout = ((pr_Args.Page - 1) * 2) + 2
            If Not IsNothing(pr_Args.RpXML.SelectSingleNode("//F1099[@Number=" & li_Layout & "]")) Then
                'Retrieve the Layout page from XML
                ln_Data = pr_Args.RpXML.SelectSingleNode("//F1099[@Number=" & li_Layout & "]")
                lp_Layout = New Point(25, 575)
                Form_Common_Empty(ln_Data, lp_Layout)
            End If

        End If
    End Sub
    ''' <summary>
    ''' Accepts the widest range of OutputType values: 1, 4 and 5 draw the control number and
    ''' payers, 2, 3 and 6 draw only the control number, and 11 to 18 each start with a
    ''' position-only step. Here 3 and 13 leave out the Payers step that the MISC, DIV and INT
    ''' versions draw, and 12, 14 and 16 ignore ln_Data; any other value draws nothing.
    ''' </summary>
    Private Sub Form_Common_Empty(ByVal ln_Data As Xml.XmlNode, ByVal lp_Layout As Point)
        'Print txt From XMl Node 
        Select Case pr_Args.OutputType
            Case 1
                ControlNumber_Common(ln_Data, lp_Layout)
                Payers_Common(ln_Data, lp_Layout)

            Case 2
                ControlNumber_Common(ln_Data, lp_Layout)

            Case 3
                ControlNumber_Common(ln_Data, lp_Layout)

            Case 4
                ControlNumber_Common(ln_Data, lp_Layout)
                Payers_Common(ln_Data, lp_Layout)

            Case 5
                ControlNumber_Common(ln_Data, lp_Layout)
                Payers_Common(ln_Data, lp_Layout)

            Case 6
                ControlNumber_Common(ln_Data, lp_Layout)

            Case 11
                Payers_Empty_Common(lp_Layout)
                ControlNumber_Common(ln_Data, lp_Layout)

            Case 12
                FilerCopyC_Common(lp_Layout)

            Case 13
                PayerFiler_Empty_Common(lp_Layout)
                ControlNumber_Common(ln_Data, lp_Layout)

            Case 14
                ExtraFields_Common(lp_Layout)

            Case 15
                Recipient_Empty_Common(lp_Layout)
                ControlNumber_Common(ln_Data, lp_Layout)
                Payers_Common(ln_Data, lp_Layout)

            Case 16
                RecipientCopy_Common(lp_Layout)

            Case 17
                FilerRecipient_Empty_Common(lp_Layout)
                ControlNumber_Common(ln_Data, lp_Layout)
                Payers_Common(ln_Data, lp_Layout)

            Case 18
                FilerIRS_Empty_Common(lp_Layout)
                ControlNumber_Common(ln_Data, lp_Layout)

        End Select
    End Sub
    ''' <summary>
    ''' Forwards the slot point to Layout_Common for the display branches of Print_Common.
    ''' </summary>
    Private Sub SetLayout_Common(ByVal lp_Layout As Point)
        Layout_Common(lp_Layout)
    End Sub
#End Region

#End Region

End Class
