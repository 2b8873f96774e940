' Lets a payroll administrator view and edit the stored formulas for HRA, DA, Conveyance, PT, TDS,
' PF, ESIC, overtime per hour and loss of pay per day. On the first authorised request the page
' reads the stored formula list, expands each value's single-letter codes into component names,
' and fills the matching dropdown and text box. On OK, hidden-field values are first copied into
' the text boxes. Then, in a fixed order that stops at the first error, each component is either
' upserted (when its dropdown says Formula) or deleted. Stored values use the short codes produced
' by CreateExpression, and the display path reverses that mapping.
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Data.Admin
Imports eTimeTrackLiteLibrary.Data.Master

Partial Public Class PayRoll_PayRollFormulaSettings
    Inherits System.Web.UI.Page
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Requests to a path containing "Default" skip the referrer check. Any other request that
        ' arrives without a referrer, such as a typed URL, is sent to the logout page.
        ' Response.Redirect(url) ends the response, so nothing after a redirect runs.
        If (Request.FilePath.Contains("Default") = False) Then
            Dim strReferrer As String = ""
            If (Not Request.UrlReferrer Is Nothing) Then
                ' The last URL segment is the referring page's name, but only its emptiness is
                ' tested, not which page it was.
                strReferrer = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If (strReferrer = "") Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If
        ' The session and cookie AuthToken must both exist and match exactly. A missing value on
        ' either side, or any mismatch, ends at logout.
        If (Not Session("AuthToken") Is Nothing) Then
            If (Not Request.Cookies("AuthToken") Is Nothing) Then
                If (Not Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value)) Then
                    Response.Redirect("~/LogOut.aspx")
                End If
            Else
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If
        If Session("LoginUser") Is Nothing Then
            ' With no logged-in user, the page writes a script that moves the enclosing window to
            ' the default page, so the page expects to run inside a frame. The rest of the handler
            ' is skipped.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else
            ' The load from storage runs only on the first request.
            ' Postbacks keep the control values from view state.
            CheckPermission()
            If (IsPostBack = False) Then
                GetFormulasValues()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Each row whose trimmed FormulaName matches a known component switches that component's
    ''' dropdown to Formula and shows its value with the codes expanded. Components without a row
    ''' keep their markup defaults, and rows with unknown names are ignored.
    ''' </summary>
    Public Sub GetFormulasValues()
        Dim HRAValue As String = ""
        Dim DAValue As String = ""
        Dim ConveyanceValue As String = ""
        Dim PTValue As String = ""
        Dim TDSValue As String = ""
        Dim EmployeePFValue As String = ""
        Dim EmployerPFValue As String = ""
        Dim EmployeeESICValue As String = ""
        Dim EmployerESICValue As String = ""
        Dim OTValue As String = ""
        Dim LOPValue As String = ""
        Dim ObjError As New ErrorObj
        Dim ObjPayrollFormula As New DataView
        Dim intCount As Integer = 0
        Call eTimeTrackLiteLibrary.Manage.PayrollFormulaManagement.GetPayrollFormulaList(ObjPayrollFormula, ObjError)
        ' Manual index loop over the view, so an empty list leaves every control untouched.
        While ObjPayrollFormula.Count > intCount
            If (Trim(ObjPayrollFormula.Item(intCount).Item("FormulaName")) = "HRA") Then
                HRAValue = (ObjPayrollFormula.Item(intCount).Item("FormulaValue"))
                drp_HRA.SelectedValue = "Formula"
                ' Expansion is a plain, case-sensitive Replace in the order B, D, C, H. None of
                ' the inserted words contains a later uppercase code, so no word is expanded
                ' twice. Example: a stored "(B+D)*0.4" shows as "(Basic+DA)*0.4". Any other
                ' uppercase B, C, D or H in the value is expanded as well.
                txt_HRA.Text = HRAValue.Replace("B", "Basic").Replace("D", "DA").Replace("C", "Conveyance").Replace("H", "HRA")
            ElseIf (Trim(ObjPayrollFormula.Item(intCount).Item("FormulaName")) = "DA") Then
                DAValue = (ObjPayrollFormula.Item(intCount).Item("FormulaValue"))
                drp_DA.Text = "Formula"
                txt_DA.Text = DAValue.Replace("B", "Basic").Replace("D", "DA").Replace("C", "Conveyance").Replace("H", "HRA")
            ElseIf (Trim(ObjPayrollFormula.Item(intCount).Item("FormulaName")) = "Conveyance") Then
                ConveyanceValue = (ObjPayrollFormula.Item(intCount).Item("FormulaValue"))
                drp_Conveyance.Text = "Formula"
                txt_Conveyance.Text = ConveyanceValue.Replace("B", "Basic").Replace("D", "DA").Replace("C", "Conveyance").Replace("H", "HRA")
            ElseIf (Trim(ObjPayrollFormula.Item(intCount).Item("FormulaName")) = "PT") Then
                PTValue = (ObjPayrollFormula.Item(intCount).Item("FormulaValue"))
                drp_PT.Text = "Formula"
                txt_PT.Text = PTValue.Replace("B", "Basic").Replace("D", "DA").Replace("C", "Conveyance").Replace("H", "HRA")
            ElseIf (Trim(ObjPayrollFormula.Item(intCount).Item("FormulaName")) = "TDS") Then
                TDSValue = (ObjPayrollFormula.Item(intCount).Item("FormulaValue"))
                drp_TDS.Text = "Formula"
                txt_TDS.Text = TDSValue.Replace("B", "Basic").Replace("D", "DA").Replace("C", "Conveyance").Replace("H", "HRA")
            ElseIf (Trim(ObjPayrollFormula.Item(intCount).Item("FormulaName")) = "PFEmployee") Then
                ' The PF pair shares drp_PF, so either PF row alone is enough to switch it to
                ' Formula.
                EmployeePFValue = (ObjPayrollFormula.Item(intCount).Item("FormulaValue"))
                drp_PF.Text = "Formula"
                txt_EmployeePF.Text = EmployeePFValue.Replace("B", "Basic").Replace("D", "DA").Replace("C", "Conveyance").Replace("H", "HRA")
            ElseIf (Trim(ObjPayrollFormula.Item(intCount).Item("FormulaName")) = "PFEmployer") Then
                EmployerPFValue = (ObjPayrollFormula.Item(intCount).Item("FormulaValue"))
                drp_PF.Text = "Formula"
                txt_EmployerPF.Text = EmployerPFValue.Replace("B", "Basic").Replace("D", "DA").Replace("C", "Conveyance").Replace("H", "HRA")
            ElseIf (Trim(ObjPayrollFormula.Item(intCount).Item("FormulaName")) = "ESICEmployee") Then
                ' The ESIC pair shares drp_ESIC in the same way as the PF pair.
                EmployeeESICValue = (ObjPayrollFormula.Item(intCount).Item("FormulaValue"))
                drp_ESIC.Text = "Formula"
                txt_EmployeeESIC.Text = EmployeeESICValue.Replace("B", "Basic").Replace("D", "DA").Replace("C", "Conveyance").Replace("H", "HRA")
            ElseIf (Trim(ObjPayrollFormula.Item(intCount).Item("FormulaName")) = "ESICEmployer") Then
                EmployerESICValue = (ObjPayrollFormula.Item(intCount).Item("FormulaValue"))
                drp_ESIC.Text = "Formula"
                txt_EmployerESIC.Text = EmployerESICValue.Replace("B", "Basic").Replace("D", "DA").Replace("C", "Conveyance").Replace("H", "HRA")
            ElseIf (Trim(ObjPayrollFormula.Item(intCount).Item("FormulaName")) = "OTPerHour") Then
                OTValue = (ObjPayrollFormula.Item(intCount).Item("FormulaValue"))
                drp_OtPerHour.Text = "Formula"
                txt_OtPerHour.Text = OTValue.Replace("B", "Basic").Replace("D", "DA").Replace("C", "Conveyance").Replace("H", "HRA")
            ElseIf (Trim(ObjPayrollFormula.Item(intCount).Item("FormulaName")) = "LOPPerDay") Then
                LOPValue = (ObjPayrollFormula.Item(intCount).Item("FormulaValue"))
                drp_LOPPerDay.Text = "Formula"
                txt_LOPPerDay.Text = LOPValue.Replace("B", "Basic").Replace("D", "DA").Replace("C", "Conveyance").Replace("H", "HRA")
            End If
            intCount = intCount + 1
        End While
    End Sub
    ''' <summary>
    ''' Sends the user to the permissions page when the session user's permission list lacks
    ''' "PayrollManagement". It is only called after LoginUser was found in the session, so the cast
    ''' always receives a value.
    ''' </summary>
    Public Sub CheckPermission()
        Dim LoggedUser As eTimeTrackLiteLibrary.Data.Admin.User = DirectCast(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User)
        If (LoggedUser.PermissionNameList.Contains("PayrollManagement") = False) Then
            Response.Redirect("~/UserPermissions.aspx")
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Overwrites every formula text box with its hidden field's posted value, so on save the
    ''' hidden fields, not the text boxes' own posted text, decide what is stored. The dropdowns are
    ''' not touched.
    ''' </summary>
    Public Sub SetValues()
        txt_HRA.Text = hdn_HRA.Value
        txt_Conveyance.Text = hdn_Conveyance.Value
        txt_DA.Text = hdn_DA.Value
        txt_OtPerHour.Text = hdn_OT.Value
        txt_PT.Text = hdn_PT.Value
        txt_TDS.Text = hdn_TDS.Value
        txt_EmployeePF.Text = hdn_EmployeePF.Value
        txt_EmployerPF.Text = hdn_EmployerPF.Value
        txt_EmployeeESIC.Text = hdn_EmployeeESIC.Value
        txt_EmployerESIC.Text = hdn_EmployerESIC.Value
        txt_LOPPerDay.Text = hdn_LOP.Value


    End Sub
    ''' <summary>
    ''' Runs the savers in the order HRA, DA, Conveyance, PT, TDS, PF, OT, LOP, ESIC. The first
    ''' non-empty message is shown and later steps are skipped. Steps that already ran have already
    ''' written or deleted their rows. Example: if DA fails, HRA is saved while Conveyance onward
    ''' stay as they were.
    ''' </summary>
    Protected Sub btn_OK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_OK.Click
        ' Must come before any saver, because the savers read only the text boxes.
        SetValues()
        Dim objError As New ErrorObj
        ' SaveFormula and DeleteFormula replace objError with a new instance through ByRef, so the
        ' Message checked after each step comes from that step's own call.
        SaveHRAFormula(objError)
        If (objError.Message <> "") Then
            lbl_PayrollError.Text = objError.Message
        Else

            SaveDAFormula(objError)
            If (objError.Message <> "") Then
                lbl_PayrollError.Text = objError.Message
            Else

                SaveConveyanceFormula(objError)
                If (objError.Message <> "") Then
                    lbl_PayrollError.Text = objError.Message
                Else

                    SavePTFormula(objError)
                    If (objError.Message <> "") Then
                        lbl_PayrollError.Text = objError.Message
                    Else

                        SaveTDSFormula(objError)
                        If (objError.Message <> "") Then
                            lbl_PayrollError.Text = objError.Message
                        Else

                            SavePFFormula(objError)
                            If (objError.Message <> "") Then
                                lbl_PayrollError.Text = objError.Message
                            Else
                                SaveOTPerHourFormula(objError)
                                If (objError.Message <> "") Then
                                    lbl_PayrollError.Text = objError.Message
                                Else
                                    SaveLOPPerDayFormula(objError)
                                    If (objError.Message <> "") Then
                                        lbl_PayrollError.Text = objError.Message
                                    Else
                                        SaveESICFormula(objError)
                                        If (objError.Message <> "") Then
                                            lbl_PayrollError.Text = objError.Message
                                        Else
                                            ' Reached only when all nine steps left an empty
                                            ' message.
                                            lbl_PayrollError.Text = "Payroll Formulas saved successfully."
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reloads the full formula list on every call and scans it for an exact name match, returning
    ''' at the first hit; an empty list gives False. Unlike GetFormulasValues, it does not trim
    ''' stored names, so a name stored with padding will not match here.
    ''' </summary>
    Public Function CheckFormulaExistsOrNot(ByVal FormulaName As String) As Boolean
        Dim intCount As Integer = 0
        Dim ObjPayrollFormula As New DataView
        Dim ObjError As New ErrorObj
        Call eTimeTrackLiteLibrary.Manage.PayrollFormulaManagement.GetPayrollFormulaList(ObjPayrollFormula, ObjError)
        While ObjPayrollFormula.Count > intCount
            If (ObjPayrollFormula.Item(intCount).Item("FormulaName") = FormulaName) Then
                Return True
            End If
            intCount = intCount + 1
        End While
        Return False
    End Function
    ''' <summary>
    ''' Upserts by name: updates the row when the name already exists, otherwise adds it. ObjError
    ''' is replaced first, so a message left by an earlier step cannot leak into this result. Each
    ''' call costs an extra list fetch through CheckFormulaExistsOrNot.
    ''' </summary>
    Private Sub SaveFormula(ByVal objPayrollFormula As PayrollFormula, ByRef ObjError As ErrorObj)
        ObjError = New ErrorObj
        If (CheckFormulaExistsOrNot(objPayrollFormula.FormulaName) = True) Then
            Call eTimeTrackLiteLibrary.Manage.PayrollFormulaManagement.UpdatePayrollFormula(objPayrollFormula, ObjError)
        Else
            Call eTimeTrackLiteLibrary.Manage.PayrollFormulaManagement.AddPayrollFormula(objPayrollFormula, ObjError)
        End If
    End Sub
    ''' <summary>
    ''' Removes the stored row by name alone. It runs whenever a component's dropdown is not set to
    ''' Formula, so afterwards that component has no stored formula.
    ''' </summary>
    Private Sub DeleteFormula(ByVal objPayrollFormula As PayrollFormula, ByRef ObjError As ErrorObj)
        ObjError = New ErrorObj
        Call eTimeTrackLiteLibrary.Manage.PayrollFormulaManagement.DeletePayrollFormula(objPayrollFormula.FormulaName, ObjError)
    End Sub
    ''' <summary>
    ''' With Formula chosen, the text is required, then compressed and upserted; any other dropdown
    ''' choice deletes the stored HRA row. A missing text only sets the message on the caller's
    ''' object and leaves storage untouched.
    ''' </summary>
    Private Sub SaveHRAFormula(ByRef ObjError As ErrorObj)
        Dim ObjPayrollFormula As New PayrollFormula
        If (drp_HRA.Text = "Formula") Then
            If (txt_HRA.Text = "") Then
                ObjError.Message = "Please Specify HRA Formula."
            Else
                ObjPayrollFormula.FormulaName = "HRA"
                ' Trimmed before compression, so leading and trailing spaces are never stored.
                ObjPayrollFormula.FormulaValue = CreateExpression(Trim(txt_HRA.Text))
                Call SaveFormula(ObjPayrollFormula, ObjError)
            End If
        Else
            ObjPayrollFormula.FormulaName = "HRA"
            Call DeleteFormula(ObjPayrollFormula, ObjError)
        End If
    End Sub
    ''' <summary>
    ''' Reverse of the expansion in GetFormulasValues: whole component names become single-letter
    ''' codes, case-sensitively. Example: "(Basic+DA)*0.4" becomes "(B+D)*0.4", which loads back as
    ''' the original text. Digits, operators and any text other than the four names pass through
    ''' unchanged.
    ''' </summary>
    Function CreateExpression(ByVal Component As String) As String
        Dim intCount As Integer = 0
        Component = Component.Replace("HRA", "H")
        Component = Component.Replace("Basic", "B")
        Component = Component.Replace("DA", "D")
        Component = Component.Replace("Conveyance", "C")
        Return Component
    End Function
    ''' <summary>
    ''' Same validate, upsert or delete flow as SaveHRAFormula, for the row named "DA".
    ''' </summary>
    Private Sub SaveDAFormula(ByRef ObjError As ErrorObj)
        Dim ObjPayrollFormula As New PayrollFormula
        If (drp_DA.Text = "Formula") Then
            If (txt_DA.Text = "") Then
                ObjError.Message = "Please Specify DA Formula."
            Else
                ObjPayrollFormula.FormulaName = "DA"
                ObjPayrollFormula.FormulaValue = CreateExpression(Trim(txt_DA.Text))
                Call SaveFormula(ObjPayrollFormula, ObjError)
            End If
        Else
            ObjPayrollFormula.FormulaName = "DA"
            Call DeleteFormula(ObjPayrollFormula, ObjError)
        End If
    End Sub
    ''' <summary>
    ''' Same flow as SaveHRAFormula, for the row named "Conveyance".
    ''' </summary>
    Private Sub SaveConveyanceFormula(ByRef ObjError As ErrorObj)
        Dim ObjPayrollFormula As New PayrollFormula
        If (drp_Conveyance.Text = "Formula") Then
            If (txt_Conveyance.Text = "") Then
                ObjError.Message = "Please Specify Conveyance Formula."
            Else
                ObjPayrollFormula.FormulaName = "Conveyance"
                ObjPayrollFormula.FormulaValue = CreateExpression(Trim(txt_Conveyance.Text))
                Call SaveFormula(ObjPayrollFormula, ObjError)
            End If
        Else
            ObjPayrollFormula.FormulaName = "Conveyance"
            Call DeleteFormula(ObjPayrollFormula, ObjError)
        End If
    End Sub
    ''' <summary>
    ''' Same flow as SaveHRAFormula, for the row named "PT".
    ''' </summary>
    Private Sub SavePTFormula(ByRef ObjError As ErrorObj)
        Dim ObjPayrollFormula As New PayrollFormula
        If (drp_PT.Text = "Formula") Then
            If (txt_PT.Text = "") Then
                ObjError.Message = "Please Specify PT Formula."
            Else
                ObjPayrollFormula.FormulaName = "PT"
                ObjPayrollFormula.FormulaValue = CreateExpression(Trim(txt_PT.Text))
                Call SaveFormula(ObjPayrollFormula, ObjError)
            End If
        Else
            ObjPayrollFormula.FormulaName = "PT"
            Call DeleteFormula(ObjPayrollFormula, ObjError)
        End If
    End Sub
    ''' <summary>
    ''' Same flow as SaveHRAFormula, for the row named "TDS".
    ''' </summary>
    Private Sub SaveTDSFormula(ByRef ObjError As ErrorObj)
        Dim ObjPayrollFormula As New PayrollFormula
        If (drp_TDS.Text = "Formula") Then
            If (txt_TDS.Text = "") Then
                ObjError.Message = "Please Specify TDS Formula."
            Else
                ObjPayrollFormula.FormulaName = "TDS"
                ObjPayrollFormula.FormulaValue = CreateExpression(Trim(txt_TDS.Text))
                Call SaveFormula(ObjPayrollFormula, ObjError)
            End If
        Else
            ObjPayrollFormula.FormulaName = "TDS"
            Call DeleteFormula(ObjPayrollFormula, ObjError)
        End If
    End Sub
    ''' <summary>
    ''' PF keeps two rows under one dropdown. Both text boxes must be filled before anything is
    ''' written. The employee row is saved first, and a failure there stops before the employer row.
    ''' Switching the dropdown away deletes both rows, employee first.
    ''' </summary>
    Private Sub SavePFFormula(ByRef ObjError As ErrorObj)
        Dim ObjPayrollFormula As New PayrollFormula
        If (drp_PF.Text = "Formula") Then
            If (txt_EmployeePF.Text = "") Then
                ObjError.Message = "Please Specify PFEmployee Formula."
            ElseIf (txt_EmployerPF.Text = "") Then
                ObjError.Message = "Please Specify PFEmployer Formula."
            Else
                ObjPayrollFormula.FormulaName = "PFEmployee"
                ObjPayrollFormula.FormulaValue = CreateExpression(Trim(txt_EmployeePF.Text))
                Call SaveFormula(ObjPayrollFormula, ObjError)
                If (ObjError.Message <> "") Then
                    Exit Sub
                End If
                ' The same object is reused, with both name and value overwritten before the
                ' second save.
                ObjPayrollFormula.FormulaName = "PFEmployer"
                ObjPayrollFormula.FormulaValue = CreateExpression(Trim(txt_EmployerPF.Text))
                Call SaveFormula(ObjPayrollFormula, ObjError)
            End If
        Else
            ObjPayrollFormula.FormulaName = "PFEmployee"
            Call DeleteFormula(ObjPayrollFormula, ObjError)
            If (ObjError.Message <> "") Then
                Exit Sub
            End If
            ObjPayrollFormula.FormulaName = "PFEmployer"
            Call DeleteFormula(ObjPayrollFormula, ObjError)
        End If
    End Sub
    ''' <summary>
    ''' Mirrors SavePFFormula for the two ESIC rows. As the last step in btn_OK_Click, its result
    ''' decides whether the success message appears.
    ''' </summary>
    Private Sub SaveESICFormula(ByRef ObjError As ErrorObj)
        Dim ObjPayrollFormula As New PayrollFormula
        If (drp_ESIC.Text = "Formula") Then
            If (txt_EmployeeESIC.Text = "") Then
                ObjError.Message = "Please Specify ESICEmployee Formula."
            ElseIf (txt_EmployerESIC.Text = "") Then
                ObjError.Message = "Please Specify ESICEmployer Formula."
            Else
                ObjPayrollFormula.FormulaName = "ESICEmployee"
                ObjPayrollFormula.FormulaValue = CreateExpression(Trim(txt_EmployeeESIC.Text))
                Call SaveFormula(ObjPayrollFormula, ObjError)
                If (ObjError.Message <> "") Then
                    Exit Sub
                End If
                ObjPayrollFormula.FormulaName = "ESICEmployer"
                ObjPayrollFormula.FormulaValue = CreateExpression(Trim(txt_EmployerESIC.Text))
                Call SaveFormula(ObjPayrollFormula, ObjError)
            End If
        Else
            ObjPayrollFormula.FormulaName = "ESICEmployee"
            Call DeleteFormula(ObjPayrollFormula, ObjError)
            If (ObjError.Message <> "") Then
                Exit Sub
            End If
            ObjPayrollFormula.FormulaName = "ESICEmployer"
            Call DeleteFormula(ObjPayrollFormula, ObjError)
        End If
    End Sub
    ''' <summary>
    ''' Same flow as SaveHRAFormula, for the row named "OTPerHour", which GetFormulasValues maps
    ''' back to drp_OtPerHour.
    ''' </summary>
    Private Sub SaveOTPerHourFormula(ByRef ObjError As ErrorObj)
        Dim ObjPayrollFormula As New PayrollFormula
        If (drp_OtPerHour.Text = "Formula") Then
            If (txt_OtPerHour.Text = "") Then
                ObjError.Message = "Please Specify OT Per Hour Formula."
            Else
                ObjPayrollFormula.FormulaName = "OTPerHour"
                ObjPayrollFormula.FormulaValue = CreateExpression(Trim(txt_OtPerHour.Text))
                Call SaveFormula(ObjPayrollFormula, ObjError)
            End If
        Else
            ObjPayrollFormula.FormulaName = "OTPerHour"
            Call DeleteFormula(ObjPayrollFormula, ObjError)
        End If
    End Sub
    ''' <summary>
    ''' Same flow as SaveHRAFormula, for the row named "LOPPerDay", which GetFormulasValues maps
    ''' back to drp_LOPPerDay.
    ''' </summary>
    Private Sub SaveLOPPerDayFormula(ByRef ObjError As ErrorObj)
        Dim ObjPayrollFormula As New PayrollFormula
        If (drp_LOPPerDay.Text = "Formula") Then
            If (txt_LOPPerDay.Text = "") Then
                ObjError.Message = "Please Specify LOP Per Day Formula."
            Else
                ObjPayrollFormula.FormulaName = "LOPPerDay"
                ObjPayrollFormula.FormulaValue = CreateExpression(Trim(txt_LOPPerDay.Text))
                Call SaveFormula(ObjPayrollFormula, ObjError)
            End If
        Else
            ObjPayrollFormula.FormulaName = "LOPPerDay"
            Call DeleteFormula(ObjPayrollFormula, ObjError)
        End If
    End Sub
End Class
