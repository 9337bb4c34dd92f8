' Builds a parameter-entry form for a Crystal Reports document when the form loads, and writes the
' entered values back into that document when the form closes. Report and Parametros must both be
' assigned before the form is shown, because Load walks Report.ParameterFields and looks up names
' in Parametros.Keys. Each main-report parameter that passes the filters and is not listed in
' Parametros gets a 60-pixel table row and an editor chosen by its value type, with the
' ParameterField stored in the editor's Tag. FormClosed walks the panel's controls, reads that Tag
' back and calls SetParameterValue with the editor's Valor. The Tag is therefore the only link
' between an editor and its parameter.
Imports CrystalDecisions.CrystalReports.Engine

Public Class InformesParametrosForm
    Inherits Comun.ControlUX.GalvaraForm
    ''' <summary>
    ''' Shared by both handlers: Load creates one editor per eligible parameter from its
    ''' ParameterFields, and FormClosed writes every editor's value back into it.
    ''' </summary>
    Dim myReportDocument As ReportDocument
    ''' <summary>
    ''' Only the keys matter here: a parameter whose trimmed name equals a trimmed key gets no
    ''' editor and is not set by FormClosed. The dictionary's values are never read in this class.
    ''' </summary>
    Dim myParametros As System.Collections.Generic.Dictionary(Of String, String)

    ''' <summary>
    ''' Must be assigned before the form loads, since Load enumerates ParameterFields on this
    ''' document without a null check.
    ''' </summary>
    Public Property Report() As ReportDocument
        Get
            Return Me.myReportDocument
        End Get
        Set(ByVal value As ReportDocument)
            Me.myReportDocument = value
        End Set
    End Property
    ''' <summary>
    ''' Must be non-null before Load runs, because Load enumerates Keys for every parameter that
    ''' passes the "Pm-" and ReportName filters.
    ''' </summary>
    Public Property Parametros() As System.Collections.Generic.Dictionary(Of String, String)
        Get
            Return Me.myParametros
        End Get
        Set(ByVal value As System.Collections.Generic.Dictionary(Of String, String))
            Me.myParametros = value
        End Set
    End Property
    ''' <summary>
    ''' Editors are created in the order of the report's parameter collection, one per eligible
    ''' parameter.
    ''' </summary>
    Private Sub InformesParametrosForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Comun.ControlUX.CargaIconos(Me)
        Dim asValue As String
        Dim bFound As Boolean
        Dim rowTypeNew As System.Windows.Forms.RowStyle
        For Each parameterField As CrystalDecisions.Shared.ParameterField In myReportDocument.ParameterFields
            ' The check is Contains, not StartsWith, so "Pm-" anywhere in the name hides the
            ' parameter. This form never shows or sets such a parameter.
            If Not parameterField.Name.Contains("Pm-") Then
                ' A non-blank ReportName marks a subreport parameter, so only main-report
                ' parameters (empty or whitespace ReportName) get an editor.
                If parameterField.ReportName.Trim = String.Empty Then
                    asValue = String.Empty
                    bFound = False

                    ' The caption uses PromptText when present, otherwise Name. For example, Name
                    ' "FechaDesde" with PromptText "Desde" shows "Desde", and with no prompt it
                    ' shows "FechaDesde".
                    If Not parameterField.PromptText Is Nothing Then
                        asValue = parameterField.PromptText
                    End If

                    ' Linear scan over the keys with both sides trimmed, so a key " Cliente "
                    ' still matches a parameter named "Cliente".
                    For Each Parametro As String In myParametros.Keys
                        If parameterField.Name.Trim = Parametro.Trim Then
                            bFound = True
                            Exit For
                        End If
                    Next
                    If Not bFound Then
                        ' Each editor gets its own fixed 60-pixel row. The editors are 58 pixels
                        ' tall with zero top and bottom margin, so they fit inside it.
                        rowTypeNew = New System.Windows.Forms.RowStyle
                        rowTypeNew.Height = 60
                        rowTypeNew.SizeType = System.Windows.Forms.SizeType.Absolute
                        Me.uxTableLayoutPanel.RowStyles.Add(rowTypeNew)

                        ' A value type not listed below falls to Case Else, where the row style is
                        ' still added but no editor is created. FormClosed then never sets that
                        ' parameter.
                        Select Case parameterField.ParameterValueType
                            Case CrystalDecisions.Shared.ParameterValueKind.BooleanParameter
                                Dim oLabelCombo As New LabelCombo
                                Me.uxTableLayoutPanel.Controls.Add(oLabelCombo)
                                oLabelCombo.Texto = IIf(asValue.Equals(String.Empty), parameterField.Name, asValue)
                                oLabelCombo.Estilo = LabelBase.EstiloControl.Vertical

                                ' Anchoring to top, left and right stretches the editor across its
                                ' cell's width while keeping its fixed height.
                                oLabelCombo.Anchor = (CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                                        Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles))
                                oLabelCombo.Margin = New Padding(8, 0, 8, 0)
                                oLabelCombo.Height = 58
                                oLabelCombo.AutoCubrir = False
                                oLabelCombo.AutoGuardar = False
                                oLabelCombo.AutoCargarDatos = False
                                oLabelCombo.CargarConSiNo = True

                                ' FormClosed recovers the parameter name from this Tag. Every
                                ' branch sets it the same way.
                                oLabelCombo.Tag = parameterField
                                ' Only the first current value is used for prefilling, and it is
                                ' cast to ParameterDiscreteValue. A range value in position 0
                                ' would make this cast throw.
                                If parameterField.CurrentValues.Count > 0 Then
                                    oLabelCombo.Valor = (CType(parameterField.CurrentValues(0), CrystalDecisions.Shared.ParameterDiscreteValue)).Value
                                End If
                            Case CrystalDecisions.Shared.ParameterValueKind.CurrencyParameter
                                Dim oLabelCombo As New LabelNumeric
                                Me.uxTableLayoutPanel.Controls.Add(oLabelCombo)
                                oLabelCombo.Texto = IIf(asValue.Equals(String.Empty), parameterField.Name, asValue)
                                oLabelCombo.Estilo = LabelBase.EstiloControl.Vertical

                                oLabelCombo.Anchor = (CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                                        Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles))
                                oLabelCombo.Margin = New Padding(8, 0, 8, 0)
                                oLabelCombo.Height = 58
                                oLabelCombo.AutoCubrir = False
                                oLabelCombo.AutoGuardar = False
                                ' Unlike the NumberParameter branch, which leaves DecimalPlaces at
                                ' the control's default, currency editors are fixed to two
                                ' decimals.
                                oLabelCombo.DecimalPlaces = 2

                                oLabelCombo.Tag = parameterField
                                If parameterField.CurrentValues.Count > 0 Then
                                    ' CDec turns the stored value object into a Decimal. A value
                                    ' that cannot convert throws here during Load.
                                    oLabelCombo.Valor = CDec((CType(parameterField.CurrentValues(0), CrystalDecisions.Shared.ParameterDiscreteValue)).Value)
                                End If
                            Case CrystalDecisions.Shared.ParameterValueKind.DateParameter
                                Dim oLabelCombo As New LabelDate
                                Me.uxTableLayoutPanel.Controls.Add(oLabelCombo)
                                oLabelCombo.Texto = IIf(asValue.Equals(String.Empty), parameterField.Name, asValue)
                                oLabelCombo.Estilo = LabelBase.EstiloControl.Vertical

                                oLabelCombo.Anchor = (CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                                        Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles))
                                oLabelCombo.Margin = New Padding(8, 0, 8, 0)
                                oLabelCombo.Height = 58
                                oLabelCombo.AutoCubrir = False
                                oLabelCombo.AutoGuardar = False
                                ' Defaults to the current date and time, and is replaced below
                                ' only when the report already holds a current value.
                                oLabelCombo.Valor = Date.Now

                                oLabelCombo.Tag = parameterField
                                If parameterField.CurrentValues.Count > 0 Then
                                    oLabelCombo.Valor = CDate((CType(parameterField.CurrentValues(0), CrystalDecisions.Shared.ParameterDiscreteValue)).Value)
                                End If
                            Case CrystalDecisions.Shared.ParameterValueKind.DateTimeParameter
                                Dim oLabelCombo As New LabelDate
                                Me.uxTableLayoutPanel.Controls.Add(oLabelCombo)
                                oLabelCombo.Texto = IIf(asValue.Equals(String.Empty), parameterField.Name, asValue)
                                oLabelCombo.Estilo = LabelBase.EstiloControl.Vertical

                                oLabelCombo.Anchor = (CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                                        Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles))
                                oLabelCombo.Margin = New Padding(8, 0, 8, 0)
                                oLabelCombo.Height = 58
                                oLabelCombo.AutoCubrir = False
                                oLabelCombo.AutoGuardar = False
                                oLabelCombo.Valor = Date.Now
                                ' DateTime parameters share LabelDate with Date and Time
                                ' parameters and differ only in the picker format: Long here, the
                                ' default for Date, Time for Time.
                                oLabelCombo.DateTimePicker.Format = DateTimePickerFormat.Long

                                oLabelCombo.Tag = parameterField
                                If parameterField.CurrentValues.Count > 0 Then
                                    oLabelCombo.Valor = CDate((CType(parameterField.CurrentValues(0), CrystalDecisions.Shared.ParameterDiscreteValue)).Value)
                                End If
                            Case CrystalDecisions.Shared.ParameterValueKind.NumberParameter
                                Dim oLabelCombo As New LabelNumeric
                                Me.uxTableLayoutPanel.Controls.Add(oLabelCombo)
                                oLabelCombo.Texto = IIf(asValue.Equals(String.Empty), parameterField.Name, asValue)
                                oLabelCombo.Estilo = LabelBase.EstiloControl.Vertical

                                oLabelCombo.Anchor = (CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                                        Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles))
                                oLabelCombo.Margin = New Padding(8, 0, 8, 0)
                                oLabelCombo.Height = 58
                                oLabelCombo.AutoCubrir = False
                                oLabelCombo.AutoGuardar = False

                                oLabelCombo.Tag = parameterField
                                If parameterField.CurrentValues.Count > 0 Then
                                    oLabelCombo.Valor = CDec((CType(parameterField.CurrentValues(0), CrystalDecisions.Shared.ParameterDiscreteValue)).Value)
                                End If
                            Case CrystalDecisions.Shared.ParameterValueKind.StringParameter
                                Dim oLabelCombo As New LabelText
                                Me.uxTableLayoutPanel.Controls.Add(oLabelCombo)
                                oLabelCombo.Texto = IIf(asValue.Equals(String.Empty), parameterField.Name, asValue)
                                oLabelCombo.Estilo = LabelBase.EstiloControl.Vertical

                                oLabelCombo.Anchor = (CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                                        Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles))
                                oLabelCombo.Margin = New Padding(8, 0, 8, 0)
                                ' String editors are the only multiline ones. With AcceptsReturn
                                ' set, Enter inserts a new line instead of reaching the form.
                                oLabelCombo.Multiline = True
                                oLabelCombo.Height = 58
                                oLabelCombo.Width = 180
                                oLabelCombo.AutoCubrir = False
                                oLabelCombo.AutoGuardar = False
                                oLabelCombo.AcceptsReturn = True

                                oLabelCombo.Tag = parameterField
                                If parameterField.CurrentValues.Count > 0 Then
                                    oLabelCombo.Valor = CType(parameterField.CurrentValues(0), CrystalDecisions.Shared.ParameterDiscreteValue).Value
                                End If
                            Case CrystalDecisions.Shared.ParameterValueKind.TimeParameter
                                Dim oLabelCombo As New LabelDate
                                Me.uxTableLayoutPanel.Controls.Add(oLabelCombo)
                                oLabelCombo.Texto = IIf(asValue.Equals(String.Empty), parameterField.Name, asValue)
                                oLabelCombo.Estilo = LabelBase.EstiloControl.Vertical

                                oLabelCombo.Anchor = (CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                                        Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles))
                                oLabelCombo.Margin = New Padding(8, 0, 8, 0)
                                oLabelCombo.Height = 58
                                oLabelCombo.AutoCubrir = False
                                oLabelCombo.AutoGuardar = False
                                oLabelCombo.Valor = Date.Now
                                ' Only the picker format changes for Time parameters. Valor still
                                ' holds a full Date, prefilled with now unless the report has a
                                ' current value.
                                oLabelCombo.DateTimePicker.Format = DateTimePickerFormat.Time

                                oLabelCombo.Tag = parameterField
                                If parameterField.CurrentValues.Count > 0 Then
                                    oLabelCombo.Valor = CDate((CType(parameterField.CurrentValues(0), CrystalDecisions.Shared.ParameterDiscreteValue)).Value)
                                End If
                            Case Else
                        End Select

                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Runs on every close regardless of DialogResult, so the report receives each editor's current
    ''' value, including untouched prefilled ones and the Date.Now defaults.
    ''' </summary>
    Private Sub InformesParametrosForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        For Each oControl As System.Windows.Forms.Control In Me.uxTableLayoutPanel.Controls
            Dim oLabelCombo1 As LabelCombo = New LabelCombo
            Dim oLabelCombo2 As LabelNumeric = New LabelNumeric
            Dim oLabelCombo3 As LabelDate = New LabelDate
            Dim oLabelCombo4 As LabelText = New LabelText
            Dim oParameterField As CrystalDecisions.Shared.ParameterField
            ' Every control in the panel is expected to carry a ParameterField in its Tag. CType
            ' throws InvalidCastException for a non-null Tag of another type.
            oParameterField = CType(oControl.Tag, CrystalDecisions.Shared.ParameterField)

            ' The TryCast chain handles the control as the first type it matches, tested in the
            ' order LabelCombo, LabelNumeric, LabelDate, LabelText.
            oLabelCombo1 = TryCast(oControl, LabelCombo)
            If oLabelCombo1 Is Nothing Then
                oLabelCombo2 = TryCast(oControl, LabelNumeric)
                If oLabelCombo2 Is Nothing Then
                    oLabelCombo3 = TryCast(oControl, LabelDate)
                    If oLabelCombo3 Is Nothing Then
                        oLabelCombo4 = TryCast(oControl, LabelText)
                        ' Values are set by the parameter's Name, which addresses the main report;
                        ' subreport parameters never receive an editor in Load.
                        myReportDocument.SetParameterValue(oParameterField.Name, oLabelCombo4.Valor)
                    Else
                        myReportDocument.SetParameterValue(oParameterField.Name, oLabelCombo3.Valor)
                    End If
                Else
                    myReportDocument.SetParameterValue(oParameterField.Name, oLabelCombo2.Valor)
                End If
            Else
                myReportDocument.SetParameterValue(oParameterField.Name, oLabelCombo1.Valor)
            End If

        Next
    End Sub
End Class
