Imports System.Globalization
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP

    Public Class ns_procedurerequeststatus_aspx
        Inherits Global.NS_ProcedureRequestStatus
        Implements System.Web.SessionState.IRequiresSessionState

        Private Shared __initialized As Boolean
        Private Shared __stringResource As Object
        Private Shared __fileDependencies As Object

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Sub New()
            Me.AppRelativeVirtualPath = "~/NS/ProcedureRequestStatus.aspx"
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                Dim dependencies(1) As String
                dependencies(0) = "~/NS/ProcedureRequestStatus.aspx"
                dependencies(1) = "~/NS/ProcedureRequestStatus.aspx.vb"
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
        End Sub

        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnBillSerial() As HtmlInputHidden
            Dim result As New HtmlInputHidden()
            Me.hdnBillSerial = result
            CType(result, IAttributeAccessor).SetAttribute("type", "hidden")
            result.ID = "hdnBillSerial"
            result.Value = ""
            Return result
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnBmcCount() As HtmlInputHidden
            Dim result As New HtmlInputHidden()
            Me.hdnBmcCount = result
            CType(result, IAttributeAccessor).SetAttribute("type", "hidden")
            result.ID = "hdnBmcCount"
            result.Value = ""
            Return result
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnProcCode() As HtmlInputHidden
            Dim result As New HtmlInputHidden()
            Me.hdnProcCode = result
            CType(result, IAttributeAccessor).SetAttribute("type", "hidden")
            result.ID = "hdnProcCode"
            result.Value = ""
            Return result
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnProcCodeSub() As HtmlInputHidden
            Dim result As New HtmlInputHidden()
            Me.hdnProcCodeSub = result
            CType(result, IAttributeAccessor).SetAttribute("type", "hidden")
            result.ID = "hdnProcCodeSub"
            result.Value = ""
            Return result
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnScanNog() As HtmlInputHidden
            Dim result As New HtmlInputHidden()
            Me.hdnScanNog = result
            CType(result, IAttributeAccessor).SetAttribute("type", "hidden")
            result.ID = "hdnScanNog"
            result.Value = ""
            Return result
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnType() As HtmlInputHidden
            Dim result As New HtmlInputHidden()
            Me.hdnType = result
            CType(result, IAttributeAccessor).SetAttribute("type", "hidden")
            result.ID = "hdnType"
            result.Value = ""
            Return result
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlScriptManager1() As ScriptManager
            Dim result As New ScriptManager()
            Me.ScriptManager1 = result
            result.ID = "ScriptManager1"
            Return result
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildProgressTemplate(ByVal container As Control)
            Dim parser As IParserAccessor = container
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div class=""divLoadStatus"" style=""top: 40px"">" & vbCrLf & "                    Working...Please Wait..." & vbCrLf & "                </div>" & vbCrLf & "            "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlupdateProgress1() As UpdateProgress
            Dim result As New UpdateProgress()
            Me.updateProgress1 = result
            result.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildProgressTemplate))
            result.ID = "updateProgress1"
            Return result
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblFortxtPatientID() As HtmlGenericControl
            Dim result As New HtmlGenericControl("label")
            Me.lblFortxtPatientID = result
            CType(result, IAttributeAccessor).SetAttribute("for", "txtPatientID")
            result.ID = "lblFortxtPatientID"
            Dim parser As IParserAccessor = result
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    Patient ID" & vbCrLf & "                                                "))
            Return result
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtPatientID() As HtmlInputText
            Dim result As New HtmlInputText()
            Me.txtPatientID = result
            result.Name = "txtPatientID"
            CType(result, IAttributeAccessor).SetAttribute("type", "text")
            result.ID = "txtPatientID"
            result.MaxLength = 10
            CType(result, IAttributeAccessor).SetAttribute("style", "width: 80%")
            CType(result, IAttributeAccessor).SetAttribute("placeholder", "Patient ID")
            Return result
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtPatientName() As HtmlInputText
            Dim result As New HtmlInputText()
            Me.txtPatientName = result
            result.Name = "txtPatientName"
            CType(result, IAttributeAccessor).SetAttribute("type", "text")
            result.ID = "txtPatientName"
            CType(result, IAttributeAccessor).SetAttribute("style", "width:96%")
            result.MaxLength = 60
            CType(result, IAttributeAccessor).SetAttribute("placeholder", "Patient Name")
            Return result
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblNursingStation() As HtmlGenericControl
            Dim result As New HtmlGenericControl("label")
            Me.lblNursingStation = result
            CType(result, IAttributeAccessor).SetAttribute("for", "txtNursingStation")
            result.ID = "lblNursingStation"
            Dim parser As IParserAccessor = result
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    Nursing Station" & vbCrLf & "                                                "))
            Return result
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtNursingStation() As HtmlInputText
            Dim result As New HtmlInputText()
            Me.txtNursingStation = result
            result.Name = "txtNursingStation"
            result.ID = "txtNursingStation"
            CType(result, IAttributeAccessor).SetAttribute("style", "width:92%")
            CType(result, IAttributeAccessor).SetAttribute("placeholder", "Nursing Station")
            Return result
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnNursingStation() As HtmlInputHidden
            Dim result As New HtmlInputHidden()
            Me.hdnNursingStation = result
            CType(result, IAttributeAccessor).SetAttribute("type", "hidden")
            result.ID = "hdnNursingStation"
            Return result
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblUser() As HtmlGenericControl
            Dim result As New HtmlGenericControl("label")
            Me.lblUser = result
            CType(result, IAttributeAccessor).SetAttribute("for", "txtUser")
            result.ID = "lblUser"
            Dim parser As IParserAccessor = result
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    User" & vbCrLf & "                                                "))
            Return result
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtUser() As HtmlInputText
            Dim result As New HtmlInputText()
            Me.txtUser = result
            result.Name = "txtUser"
            result.ID = "txtUser"
            CType(result, IAttributeAccessor).SetAttribute("type", "text")
            CType(result, IAttributeAccessor).SetAttribute("style", "width:100px")
            CType(result, IAttributeAccessor).SetAttribute("placeholder", "User")
            Return result
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnUser() As HtmlInputHidden
            Dim result As New HtmlInputHidden()
            Me.hdnUser = result
            CType(result, IAttributeAccessor).SetAttribute("type", "hidden")
            result.ID = "hdnUser"
            Return result
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnSearch() As HtmlButton
            Dim result As New HtmlButton()
            Me.btnSearch = result
            CType(result, IAttributeAccessor).SetAttribute("type", "submit")
            result.ID = "btnSearch"
            CType(result, IAttributeAccessor).SetAttribute("accesskey", "R")
            CType(result, IAttributeAccessor).SetAttribute("class", "NewButton")
            CType(result, IAttributeAccessor).SetAttribute("style", "width: 105px;height:30px; margin-left: 5px; font-size: 12px; margin-bottom: 10px;")
            Dim parser As IParserAccessor = result
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    Search [Alt+R]"))
            Return result
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnClear() As HtmlButton
            Dim result As New HtmlButton()
            Me.btnClear = result
            CType(result, IAttributeAccessor).SetAttribute("type", "button")
            result.ID = "btnClear"
            CType(result, IAttributeAccessor).SetAttribute("accesskey", "c")
            CType(result, IAttributeAccessor).SetAttribute("class", "NewButton")
            CType(result, IAttributeAccessor).SetAttribute("style", "width: 105px;height:30px; margin-left: 5px; font-size: 12px;")
            Dim parser As IParserAccessor = result
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    Clear [Alt+C]"))
            Return result
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildItemBilledDate() As ListItem
            Dim result As New ListItem()
            result.Text = "Billed Date"
            result.Value = "Billed"
            result.Selected = True
            Return result
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildItemPrescribedDate() As ListItem
            Dim result As New ListItem()
            result.Text = "Prescribed Date"
            result.Value = "Prescribed"
            Return result
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildSearchTypeItems(ByVal items As ListItemCollection)
            Dim billedItem As ListItem = Me.__BuildItemBilledDate()
            items.Add(billedItem)
            Dim prescribedItem As ListItem = Me.__BuildItemPrescribedDate()
            items.Add(prescribedItem)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlrdoSearchType() As RadioButtonList
            Dim result As New RadioButtonList()
            Me.rdoSearchType = result
            result.ApplyStyleSheetSkin(Me)
            result.ID = "rdoSearchType"
            result.RepeatDirection = RepeatDirection.Horizontal
            Me.__BuildSearchTypeItems(result.Items)
            Return result
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtDateFrom() As HtmlInputText
            Dim result As New HtmlInputText()
            Me.txtDateFrom = result
            CType(result, IAttributeAccessor).SetAttribute("type", "text")
            result.Name = "txtDateFrom"
            result.ID = "txtDateFrom"
            CType(result, IAttributeAccessor).SetAttribute("placeholder", "DD/MM/YYYY")
            CType(result, IAttributeAccessor).SetAttribute("style", "width: 70px;")
            Return result
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtDateTo() As HtmlInputText
            Dim result As New HtmlInputText()
            Me.txtDateTo = result
            CType(result, IAttributeAccessor).SetAttribute("type", "text")
            result.Name = "txtDateTo"
            result.ID = "txtDateTo"
            CType(result, IAttributeAccessor).SetAttribute("placeholder", "DD/MM/YYYY")
            CType(result, IAttributeAccessor).SetAttribute("style", "width: 70px;")
            Return result
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildStatusAllResults() As ListItem
            Dim result As New ListItem()
            result.Value = "0"
            result.Text = "All Results"
            Return result
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildStatusResultPending() As ListItem
            Dim result As New ListItem()
            result.Value = "1"
            result.Text = "Result Pending"
            Return result
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildStatusResultCompleted() As ListItem
            Dim result As New ListItem()
            result.Value = "2"
            result.Text = "Result Completed"
            Return result
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildStatusResultViewed() As ListItem
            Dim result As New ListItem()
            result.Value = "3"
            result.Text = "Result Viewed"
            Return result
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildStatusResultInformed() As ListItem
            Dim result As New ListItem()
            result.Value = "4"
            result.Text = "Result Informed"
            Return result
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildStatusPendingAbnormal() As ListItem
            Dim result As New ListItem()
            result.Value = "5"
            result.Text = "Pending Abnormal Result"
            Return result
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildStatusPendingPanic() As ListItem
            Dim result As New ListItem()
            result.Value = "6"
            result.Text = "Pending Panic Result"
            Return result
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControloptRejectStatus() As ListItem
            Dim result As New ListItem()
            Me.optRejectStatus = result
            result.Value = "7"
            CType(result, IAttributeAccessor).SetAttribute("id", "optRejectStatus")
            result.Text = "Sample Rejected"
            Return result
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlcmbStatus() As HtmlSelect
            Dim result As New HtmlSelect()
            Me.cmbStatus = result
            result.Name = "cmbStatus"
            result.ID = "cmbStatus"
            CType(result, IAttributeAccessor).SetAttribute("style", "width:84%")
            Dim allResults As ListItem = Me.__BuildStatusAllResults()
            Dim resultPending, resultCompleted, resultViewed, resultInformed, pendingAbnormal, pendingPanic, rejectStatus As ListItem
            Dim parser As IParserAccessor = result
            parser.AddParsedSubObject(allResults)
            resultPending = Me.__BuildStatusResultPending()
            parser.AddParsedSubObject(resultPending)
            resultCompleted = Me.__BuildStatusResultCompleted()
            parser.AddParsedSubObject(resultCompleted)
            resultViewed = Me.__BuildStatusResultViewed()
            parser.AddParsedSubObject(resultViewed)
            resultInformed = Me.__BuildStatusResultInformed()
            parser.AddParsedSubObject(resultInformed)
            pendingAbnormal = Me.__BuildStatusPendingAbnormal()
            parser.AddParsedSubObject(pendingAbnormal)
            pendingPanic = Me.__BuildStatusPendingPanic()
            parser.AddParsedSubObject(pendingPanic)
            rejectStatus = Me.__BuildControloptRejectStatus()
            parser.AddParsedSubObject(rejectStatus)
            Return result
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlchkAll() As CheckBox
            Dim result As New CheckBox()
            Me.chkAll = result
            result.ApplyStyleSheetSkin(Me)
            result.ID = "chkAll"
            result.Text = " Include direct bills"
            Return result
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlAppSearch() As HtmlGenericControl
            Dim result As New HtmlGenericControl("div")
            Me.AppSearch = result
            result.ID = "AppSearch"
            CType(result, IAttributeAccessor).SetAttribute("class", "LGBorder")
            CType(result, IAttributeAccessor).SetAttribute("style", "display: block;box-sizing:border-box")
            Dim patientIdLabel As HtmlGenericControl
            Dim searchButton, clearButton As HtmlButton
            Dim searchType As RadioButtonList
            Dim dateFrom, dateTo As HtmlInputText
            Dim status As HtmlSelect
            Dim includeAll As CheckBox
            Dim patientId, patientName As HtmlInputText
            Dim nursingStationLabel As HtmlGenericControl
            Dim nursingStation As HtmlInputText
            Dim nursingStationHidden As HtmlInputHidden
            Dim userLabel As HtmlGenericControl
            Dim user As HtmlInputText
            Dim userHidden As HtmlInputHidden
            Dim parser As IParserAccessor = result
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 509, True))
            patientIdLabel = Me.__BuildControllblFortxtPatientID()
            parser.AddParsedSubObject(patientIdLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                </td>" & vbCrLf & "                                            <td>" & vbCrLf & "                                                "))
            patientId = Me.__BuildControltxtPatientID()
            parser.AddParsedSubObject(patientId)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td colspan=""2"" style="" "" nowrap=""nowrap"" class=""style1"">" & vbCrLf & "                                                "))
            patientName = Me.__BuildControltxtPatientName()
            parser.AddParsedSubObject(patientName)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td width="" ""  nowrap=""nowrap"" class=""style1"">" & vbCrLf & "                                                "))
            nursingStationLabel = Me.__BuildControllblNursingStation()
            parser.AddParsedSubObject(nursingStationLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td align=""left"" nowrap=""nowrap"" class=""style1"" style="" "">" & vbCrLf & "                                                "))
            nursingStation = Me.__BuildControltxtNursingStation()
            parser.AddParsedSubObject(nursingStation)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            nursingStationHidden = Me.__BuildControlhdnNursingStation()
            parser.AddParsedSubObject(nursingStationHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & vbCrLf & vbCrLf & "                                            <td  align=""left"" nowrap=""nowrap"" colspan=""1"" class=""style1"">" & vbCrLf & "                                                "))
            userLabel = Me.__BuildControllblUser()
            parser.AddParsedSubObject(userLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td  colspan=""1"" align=""left"" nowrap=""nowrap"" class=""style1"">" & vbCrLf & "                                                "))
            user = Me.__BuildControltxtUser()
            parser.AddParsedSubObject(user)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            userHidden = Me.__BuildControlhdnUser()
            parser.AddParsedSubObject(userHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & vbCrLf & vbCrLf & "                                            <td rowspan=""2""  style=""white-space:initial;width:18% "">" & vbCrLf & "                                                "))
            searchButton = Me.__BuildControlbtnSearch()
            parser.AddParsedSubObject(searchButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            clearButton = Me.__BuildControlbtnClear()
            parser.AddParsedSubObject(clearButton)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(509, 296, True))
            searchType = Me.__BuildControlrdoSearchType()
            parser.AddParsedSubObject(searchType)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td nowrap=""nowrap"" style="""" class=""style2 clsAlign"">From&nbsp&nbsp &nbsp;"))
            dateFrom = Me.__BuildControltxtDateFrom()
            parser.AddParsedSubObject(dateFrom)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td nowrap=""nowrap"" style="""">To&nbsp&nbsp &nbsp;"))
            dateTo = Me.__BuildControltxtDateTo()
            parser.AddParsedSubObject(dateTo)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(805, 418, True))
            status = Me.__BuildControlcmbStatus()
            parser.AddParsedSubObject(status)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1223, 273, True))
            includeAll = Me.__BuildControlchkAll()
            parser.AddParsedSubObject(includeAll)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                        </tr>" & vbCrLf & "                                    </table>" & vbCrLf & vbCrLf & "                                    " & vbCrLf & "                                </div>" & vbCrLf & "                            "))
            Return result
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnPageCallFrom() As HtmlInputHidden
            Dim result As New HtmlInputHidden()
            Me.hdnPageCallFrom = result
            result.TemplateControl = Me
            CType(result, IAttributeAccessor).SetAttribute("type", "hidden")
            result.ID = "hdnPageCallFrom"
            Return result
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildAlternatingRowStyle(ByVal itemStyle As TableItemStyle)
            itemStyle.CssClass = "even"
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildRowStyle(ByVal itemStyle As TableItemStyle)
            itemStyle.CssClass = "odd"
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildHeaderStyle(ByVal itemStyle As TableItemStyle)
            itemStyle.CssClass = ""
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildPagerSettings(ByVal settings As PagerSettings)
            settings.Mode = PagerButtons.NumericFirstLast
            settings.FirstPageText = "First"
            settings.NextPageText = "Next"
            settings.PreviousPageText = "Prev."
            settings.LastPageText = "Last"
            settings.Position = PagerPosition.TopAndBottom
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildPagerStyle(ByVal itemStyle As TableItemStyle)
            itemStyle.CssClass = "pgr"
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblSlno() As Label
            Dim result As New Label()
            result.TemplateControl = Me
            result.ApplyStyleSheetSkin(Me)
            result.ID = "lblSlno"
            AddHandler result.DataBinding, AddressOf Me.__DataBindinglblSlno
            Return result
        End Function

        Public Sub __DataBindinglblSlno(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim container As IDataItemContainer
            Dim target As Label = CType(sender, Label)
            container = CType(target.BindingContainer, IDataItemContainer)
            target.Text = System.Convert.ToString(container.DataItemIndex + 1, CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildRowhdnBillSerial() As HtmlInputHidden
            Dim result As New HtmlInputHidden()
            result.TemplateControl = Me
            CType(result, IAttributeAccessor).SetAttribute("type", "hidden")
            result.ID = "hdnBillSerial"
            AddHandler result.DataBinding, AddressOf Me.__DataBindingRowhdnBillSerial
            Return result
        End Function

        Public Sub __DataBindingRowhdnBillSerial(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            target.Value = System.Convert.ToString(Me.Eval("BMC_SLNO"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildRowhdnBmcCount() As HtmlInputHidden
            Dim result As New HtmlInputHidden()
            result.TemplateControl = Me
            CType(result, IAttributeAccessor).SetAttribute("type", "hidden")
            result.ID = "hdnBmcCount"
            AddHandler result.DataBinding, AddressOf Me.__DataBindingRowhdnBmcCount
            Return result
        End Function

        Public Sub __DataBindingRowhdnBmcCount(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            target.Value = System.Convert.ToString(Me.Eval("BMC_CNT"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildRowhdnProcCode() As HtmlInputHidden
            Dim result As New HtmlInputHidden()
            result.TemplateControl = Me
            CType(result, IAttributeAccessor).SetAttribute("type", "hidden")
            result.ID = "hdnProcCode"
            AddHandler result.DataBinding, AddressOf Me.__DataBindingRowhdnProcCode
            Return result
        End Function

        Public Sub __DataBindingRowhdnProcCode(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            target.Value = System.Convert.ToString(Me.Eval("pd_code"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildRowhdnProcCodeSub() As HtmlInputHidden
            Dim result As New HtmlInputHidden()
            result.TemplateControl = Me
            CType(result, IAttributeAccessor).SetAttribute("type", "hidden")
            result.ID = "hdnProcCodeSub"
            AddHandler result.DataBinding, AddressOf Me.__DataBindingRowhdnProcCodeSub
            Return result
        End Function

        Public Sub __DataBindingRowhdnProcCodeSub(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            target.Value = System.Convert.ToString(Me.Eval("tsc_pdcodesub"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildRowhdnScanNo() As HtmlInputHidden
            Dim result As New HtmlInputHidden()
            result.TemplateControl = Me
            CType(result, IAttributeAccessor).SetAttribute("type", "hidden")
            result.ID = "hdnScanNo"
            AddHandler result.DataBinding, AddressOf Me.__DataBindingRowhdnScanNo
            Return result
        End Function

        Public Sub __DataBindingRowhdnScanNo(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            target.Value = System.Convert.ToString(Me.Eval("SCAN_NO"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildRowhdnType() As HtmlInputHidden
            Dim result As New HtmlInputHidden()
            result.TemplateControl = Me
            CType(result, IAttributeAccessor).SetAttribute("type", "hidden")
            result.ID = "hdnType"
            AddHandler result.DataBinding, AddressOf Me.__DataBindingRowhdnType
            Return result
        End Function

        Public Sub __DataBindingRowhdnType(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            target.Value = System.Convert.ToString(Me.Eval("TYPE"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildSlnoTemplate(ByVal container As Control)
            Dim slnoLabel As Label
            Dim billSerial, bmcCount, procCode, procCodeSub, scanNo, itemType As HtmlInputHidden
            Dim parser As IParserAccessor = container
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
            slnoLabel = Me.__BuildControllblSlno()
            parser.AddParsedSubObject(slnoLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
            billSerial = Me.__BuildRowhdnBillSerial()
            parser.AddParsedSubObject(billSerial)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
            bmcCount = Me.__BuildRowhdnBmcCount()
            parser.AddParsedSubObject(bmcCount)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
            procCode = Me.__BuildRowhdnProcCode()
            parser.AddParsedSubObject(procCode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
            procCodeSub = Me.__BuildRowhdnProcCodeSub()
            parser.AddParsedSubObject(procCodeSub)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
            scanNo = Me.__BuildRowhdnScanNo()
            parser.AddParsedSubObject(scanNo)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
            itemType = Me.__BuildRowhdnType()
            parser.AddParsedSubObject(itemType)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildSlnoField() As TemplateField
            Dim result As New TemplateField()
            result.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildSlnoTemplate), Nothing)
            result.HeaderText = "Sl#"
            Return result
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildPatientIdField() As BoundField
            Dim result As New BoundField()
            result.DataField = "pt_no"
            result.HeaderText = "Patient ID"
            Return result
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildPatientNameField() As BoundField
            Dim result As New BoundField()
            result.DataField = "ptc_ptname"
            result.HeaderText = "Patient Name"
            Return result
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildProcedureField() As BoundField
            Dim result As New BoundField()
            result.DataField = "SUBPDC_DESC"
            result.HeaderText = "Procedure"
            Return result
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildResultField() As BoundField
            Dim result As New BoundField()
            result.DataField = "result"
            result.HeaderText = "Status"
            Return result
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildPrescribedDateField() As BoundField
            Dim result As New BoundField()
            result.DataField = "prd_date"
            result.HeaderText = "Prescribed Date"
            result.DataFormatString = "{0:dd/MM/yyyy hh:mm tt}"
            Return result
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildBilledDateField() As BoundField
            Dim result As New BoundField()
            result.DataField = "BMD_DATE"
            result.HeaderText = "Billed Date"
            result.DataFormatString = "{0:dd/MM/yyyy hh:mm tt}"
            Return result
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildCompletedDateField() As BoundField
            Dim result As New BoundField()
            result.DataField = "tsd_checkdate"
            result.HeaderText = "Completed Date"
            result.DataFormatString = "{0:dd/MM/yyyy hh:mm tt}"
            Return result
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildViewedItemStyle(ByVal itemStyle As TableItemStyle)
            itemStyle.HorizontalAlign = HorizontalAlign.Center
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildViewedHeaderStyle(ByVal itemStyle As TableItemStyle)
            itemStyle.HorizontalAlign = HorizontalAlign.Center
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildViewedField() As TemplateField
            Dim result As New TemplateField()
            result.HeaderText = "Viewed"
            Me.__BuildViewedItemStyle(result.ItemStyle)
            Me.__BuildViewedHeaderStyle(result.HeaderStyle)
            Return result
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildInformedItemStyle(ByVal itemStyle As TableItemStyle)
            itemStyle.HorizontalAlign = HorizontalAlign.Center
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildInformedHeaderStyle(ByVal itemStyle As TableItemStyle)
            itemStyle.HorizontalAlign = HorizontalAlign.Center
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildInformedField() As TemplateField
            Dim result As New TemplateField()
            result.HeaderText = "Informed"
            Me.__BuildInformedItemStyle(result.ItemStyle)
            Me.__BuildInformedHeaderStyle(result.HeaderStyle)
            Return result
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildStatusField() As BoundField
            Dim result As New BoundField()
            result.DataField = "Status"
            result.HeaderText = "Status"
            result.ItemStyle.HorizontalAlign = HorizontalAlign.Center
            result.HeaderStyle.HorizontalAlign = HorizontalAlign.Center
            Return result
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildResultColumns(ByVal columns As DataControlFieldCollection)
            Dim slnoField As TemplateField = Me.__BuildSlnoField()
            columns.Add(slnoField)
            Dim informedField As TemplateField
            Dim statusField As BoundField
            Dim patientIdField As BoundField = Me.__BuildPatientIdField()
            columns.Add(patientIdField)
            Dim patientNameField As BoundField = Me.__BuildPatientNameField()
            columns.Add(patientNameField)
            Dim procedureField As BoundField = Me.__BuildProcedureField()
            columns.Add(procedureField)
            Dim resultField As BoundField = Me.__BuildResultField()
            columns.Add(resultField)
            Dim prescribedDateField As BoundField = Me.__BuildPrescribedDateField()
            columns.Add(prescribedDateField)
            Dim billedDateField As BoundField = Me.__BuildBilledDateField()
            columns.Add(billedDateField)
            Dim completedDateField As BoundField = Me.__BuildCompletedDateField()
            columns.Add(completedDateField)
            Dim viewedField As TemplateField = Me.__BuildViewedField()
            columns.Add(viewedField)
            informedField = Me.__BuildInformedField()
            columns.Add(informedField)
            statusField = Me.__BuildStatusField()
            columns.Add(statusField)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlgrdResults() As GridView
            Dim result As New GridView()
            Me.grdResults = result
            result.ApplyStyleSheetSkin(Me)
            result.ID = "grdResults"
            result.CssClass = "CommonTable dataTable"
            result.AutoGenerateColumns = False
            result.BorderStyle = BorderStyle.None
            result.CellSpacing = 0
            result.CellPadding = 4
            result.AllowPaging = True
            result.PageSize = 100
            result.GridLines = GridLines.None
            result.Width = New Unit(100.0R, UnitType.Percentage)
            Me.__BuildAlternatingRowStyle(result.AlternatingRowStyle)
            Me.__BuildRowStyle(result.RowStyle)
            Me.__BuildHeaderStyle(result.HeaderStyle)
            Me.__BuildPagerSettings(result.PagerSettings)
            Me.__BuildPagerStyle(result.PagerStyle)
            Me.__BuildResultColumns(result.Columns)
            Return result
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivItemSelection() As HtmlGenericControl
            Dim result As New HtmlGenericControl("div")
            Me.divItemSelection = result
            result.TemplateControl = Me
            result.ID = "divItemSelection"
            CType(result, IAttributeAccessor).SetAttribute("class", "LGBorder")
            CType(result, IAttributeAccessor).SetAttribute("style", "margin-top: 0px; height: 200px;box-sizing:border-box; width: 100%;")
            Dim grid As GridView
            Dim parser As IParserAccessor = result
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            grid = Me.__BuildControlgrdResults()
            parser.AddParsedSubObject(grid)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Return result
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivPendingItemList() As HtmlGenericControl
            Dim result As New HtmlGenericControl("div")
            Me.divPendingItemList = result
            result.TemplateControl = Me
            result.ID = "divPendingItemList"
            CType(result, IAttributeAccessor).SetAttribute("style", "overflow-y: auto; height: 80%;")
            Dim parser As IParserAccessor = result
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Return result
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildPanelContent(ByVal container As Control)
            Dim pageCallFrom As HtmlInputHidden
            Dim itemSelection, pendingItemList As HtmlGenericControl
            Dim parser As IParserAccessor = container
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            pageCallFrom = Me.__BuildControlhdnPageCallFrom()
            parser.AddParsedSubObject(pageCallFrom)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            itemSelection = Me.__BuildControldivItemSelection()
            parser.AddParsedSubObject(itemSelection)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    " & vbCrLf & "                                    "))
            pendingItemList = Me.__BuildControldivPendingItemList()
            parser.AddParsedSubObject(pendingItemList)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildSearchTrigger() As AsyncPostBackTrigger
            Dim result As New AsyncPostBackTrigger()
            result.ControlID = "btnSearch"
            result.EventName = "ServerClick"
            Return result
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildPanelTriggers(ByVal triggers As UpdatePanelTriggerCollection)
            Dim searchTrigger As AsyncPostBackTrigger = Me.__BuildSearchTrigger()
            triggers.Add(searchTrigger)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlupdPanel1() As UpdatePanel
            Dim result As New UpdatePanel()
            Me.updPanel1 = result
            result.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildPanelContent))
            result.ID = "updPanel1"
            Me.__BuildPanelTriggers(result.Triggers)
            Return result
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlDivinv() As HtmlGenericControl
            Dim result As New HtmlGenericControl("div")
            Me.Divinv = result
            result.ID = "Divinv"
            CType(result, IAttributeAccessor).SetAttribute("class", "TitleHeader")
            Dim parser As IParserAccessor = result
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                  Sample Rejection Reason"))
            Return result
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblRejectReason() As HtmlGenericControl
            Dim result As New HtmlGenericControl("label")
            Me.lblRejectReason = result
            result.ID = "lblRejectReason"
            CType(result, IAttributeAccessor).SetAttribute("style", "margin-top:25px;font-weight:bold;")
            Return result
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlDivRejectHeader() As HtmlGenericControl
            Dim result As New HtmlGenericControl("div")
            Me.DivRejectHeader = result
            result.ID = "DivRejectHeader"
            CType(result, IAttributeAccessor).SetAttribute("style", "margin-top:55px;margin-left:20px;")
            Dim rejectReason As HtmlGenericControl
            Dim parser As IParserAccessor = result
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                Reason for Sample Rejection:" & vbCrLf & "                                "))
            rejectReason = Me.__BuildControllblRejectReason()
            parser.AddParsedSubObject(rejectReason)
            Return result
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlform1() As HtmlForm
            Dim result As New HtmlForm()
            Me.form1 = result
            result.ID = "form1"
            Dim billSerial As HtmlInputHidden
            Dim panel As UpdatePanel
            Dim rejectTitle, rejectHeader As HtmlGenericControl
            Dim bmcCount, procCode, procCodeSub, scanNo, itemType As HtmlInputHidden
            Dim manager As ScriptManager
            Dim progress As UpdateProgress
            Dim searchArea As HtmlGenericControl
            Dim parser As IParserAccessor = result
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1496, 455, True))
            billSerial = Me.__BuildControlhdnBillSerial()
            parser.AddParsedSubObject(billSerial)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            bmcCount = Me.__BuildControlhdnBmcCount()
            parser.AddParsedSubObject(bmcCount)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            procCode = Me.__BuildControlhdnProcCode()
            parser.AddParsedSubObject(procCode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            procCodeSub = Me.__BuildControlhdnProcCodeSub()
            parser.AddParsedSubObject(procCodeSub)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            scanNo = Me.__BuildControlhdnScanNog()
            parser.AddParsedSubObject(scanNo)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            itemType = Me.__BuildControlhdnType()
            parser.AddParsedSubObject(itemType)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <input type=""hidden"" id=""hdnId"" />" & vbCrLf & "                        <input type=""hidden"" id=""hdnItemType"" />" & vbCrLf & "                        " & vbCrLf & "                    </td>" & vbCrLf & "                </tr>" & vbCrLf & "            </table>" & vbCrLf & "        </div>" & vbCrLf & "        "))
            manager = Me.__BuildControlScriptManager1()
            parser.AddParsedSubObject(manager)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "         <div id=""LoadingImage"" style=""display: none;z-index:100"">" & vbCrLf & "    <img src=""../Img/PageLoader.gif"" alt=""Loading...""  />" & vbCrLf & "     </div>" & vbCrLf & "        "))
            progress = Me.__BuildControlupdateProgress1()
            parser.AddParsedSubObject(progress)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1951, 473, True))
            searchArea = Me.__BuildControlAppSearch()
            parser.AddParsedSubObject(searchArea)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </td>" & vbCrLf & "                    </tr>" & vbCrLf & "                    <tr>" & vbCrLf & "                        <td style=""width: 100%;"">" & vbCrLf & "                            "))
            panel = Me.__BuildControlupdPanel1()
            parser.AddParsedSubObject(panel)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2424, 3308, True))
            rejectTitle = Me.__BuildControlDivinv()
            parser.AddParsedSubObject(rejectTitle)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            rejectHeader = Me.__BuildControlDivRejectHeader()
            parser.AddParsedSubObject(rejectHeader)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </div>" & vbCrLf & vbCrLf & "                        </td>" & vbCrLf & "                    </tr>" & vbCrLf & "                </table>" & vbCrLf & "            </div>" & vbCrLf & "        </div>" & vbCrLf & "    "))
            Return result
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal pageControl As ns_procedurerequeststatus_aspx)
            Me.InitializeCulture()
            Dim form As HtmlForm = Me.__BuildControlform1()
            Dim parser As IParserAccessor = pageControl
            parser.AddParsedSubObject(form)
            pageControl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__RenderPage))
        End Sub

        Private Sub __RenderPage(ByVal writer As HtmlTextWriter, ByVal parameterContainer As Control)
            Me.WriteUTF8ResourceString(writer, 5732, 2397, True)
            writer.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("Callfrom")))
            writer.Write("' != ""NSTab"") {" & vbCrLf & "                $('#optRejectStatus').css('display', 'none');" & vbCrLf & "            }" & vbCrLf & "            if ('")
            writer.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("from")))
            writer.Write("' != ""NSAB"") {" & vbCrLf & "                $('#DivRightCloseButton').css('display', 'block');" & vbCrLf & "            }" & vbCrLf & "            if ('")
            writer.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("Callfrom")))
            writer.Write("' == ""NSTab"") {" & vbCrLf & "                $('#DivinvHead').html('SAMPLE REJECTED STATUS');" & vbCrLf & "                $('#cmbStatus').hide();" & vbCrLf & "                $('.clsAlign').css('padding-left', '100px');" & vbCrLf & "            }" & vbCrLf & "            if ('")
            writer.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("Module")))
            writer.Write("' == ""NS"") {" & vbCrLf & "                $('#DivRightCloseButton').hide();" & vbCrLf & "            }" & vbCrLf & "            if ('")
            writer.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("From")))
            Me.WriteUTF8ResourceString(writer, 8129, 350, True)
            writer.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("From")))
            Me.WriteUTF8ResourceString(writer, 8479, 522, True)
            writer.Write(DateTime.Today.ToString("dd/MM/yyyy"))
            writer.Write("');" & vbCrLf & "            //$('#txtDateTo').val('")
            writer.Write(DateTime.Today.ToString("dd/MM/yyyy"))
            writer.Write("');" & vbCrLf & vbCrLf & "            if ('")
            writer.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("Callfrom")))
            writer.Write("' == ""NSTab"") {" & vbCrLf & "                $("".TitleDisplay"").css('display', 'block');" & vbCrLf & "                $(""#DivRightCloseButton"").css('display', 'block');" & vbCrLf & "                $(""#DivContainer"").css('margin-top', '30px');" & vbCrLf & "            }" & vbCrLf & vbCrLf & "            if ('")
            writer.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("Callfrom")))
            Me.WriteUTF8ResourceString(writer, 9001, 1208, True)
            writer.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("From")))
            writer.Write("' == ""NSTab"") {" & vbCrLf & "                    $(""#txtDateFrom"").val('")
            writer.Write(DateTime.Today.AddDays(-90).ToString("dd/MM/yyyy"))
            writer.Write("');" & vbCrLf & "                    $(""#txtDateTo"").val('")
            writer.Write(DateTime.Today.ToString("dd/MM/yyyy"))
            writer.Write("');" & vbCrLf & "                } else {" & vbCrLf & "                    $(""#txtDateFrom"").val('")
            writer.Write(DateTime.Today.AddDays(-1).ToString("dd/MM/yyyy"))
            writer.Write("');" & vbCrLf & "                    $(""#txtDateTo"").val('")
            writer.Write(DateTime.Today.ToString("dd/MM/yyyy"))
            writer.Write("');" & vbCrLf & "                }" & vbCrLf & "                $(""#txtUser"").val("""");" & vbCrLf & "                $(""#txtNursingStation"").val("""");" & vbCrLf & "                $(""#hdnNursingStation"").val("""");" & vbCrLf & "                $(""#hdnUser"").val("""");" & vbCrLf & "                if ('")
            writer.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("Callfrom")))
            Me.WriteUTF8ResourceString(writer, 10209, 461, True)
            writer.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("Callfrom")))
            Me.WriteUTF8ResourceString(writer, 10670, 259, True)
            writer.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("Callfrom")))
            Me.WriteUTF8ResourceString(writer, 10929, 3614, True)
            writer.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("From")))
            writer.Write("' == ""RPT"") {" & vbCrLf & "                    var url = 'IPConsult.aspx?pt_no=' + '")
            writer.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("pt_no")))
            writer.Write("' + ""&Ipno="" + '")
            writer.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("Ipno")))
            writer.Write("' + ""&DoCode="" + '")
            writer.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("DoCode")))
            writer.Write("' + ""&AdmitDate="" + '")
            writer.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("AdmitDate")))
            writer.Write("' + ""&CvSlno="" + '")
            writer.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("CvSlno")))
            writer.Write("' + ""&TrSlno="" + '")
            writer.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("TrSlno")))
            Me.WriteUTF8ResourceString(writer, 14543, 2501, True)
            writer.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("Callfrom")))
            Me.WriteUTF8ResourceString(writer, 17044, 7410, True)
            writer.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("pt_no")))
            writer.Write("' + ""&DoCode="" + '")
            writer.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("DoCode")))
            writer.Write("';" & vbCrLf & "                ////                url = ""../AjaxRequest.aspx?ReqType=EMR_GetFavouriteProcResult&ptno="" + '")
            writer.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("pt_no")))
            writer.Write("' + ""&DoCode="" + '")
            writer.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("DoCode")))
            Me.WriteUTF8ResourceString(writer, 24454, 19565, True)
            parameterContainer.Controls(0).RenderControl(writer)
            writer.Write(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(__stringResource, 0)
            Me.__BuildControlTree(Me)
            Me.AddWrappedFileDependencies(__fileDependencies)
            Me.Request.ValidateInput()
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return 1610305589
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub

    End Class

End Namespace
