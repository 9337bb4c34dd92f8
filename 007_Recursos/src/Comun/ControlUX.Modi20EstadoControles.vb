' Records a baseline value for each input control inside a container and subscribes each control's
' change events to CapturarCambiosControl, so later edits on the form can be detected. The two
' Guardar methods walk the control tree the same way and in the same type order: the first casts
' every candidate type up front, the second casts lazily inside nested branches. Each recorded
' control becomes an EstadoControl entry in myListEstadoControl holding the control, its value as
' text and, for grids bound to a DataTable, that table. The snapshot is taken when the method is
' called, so it must run after the controls hold their initial values.
' QuitarEstadoControlesRecursivo removes the entries of a container's descendants, and
' SeñalizarModificacion raises the modified flag directly.
Imports System.Windows.Forms.VisualStyles
Imports System.Data.OleDb
Imports System.IO
Imports System.Xml
Imports Recursos.ProveedorDatos.ObjetoDatos
Imports Recursos.ProveedorDatos

Namespace Comun
    Partial Public Class ControlUX

        Partial Public Class GalvaraFormModi20
            Inherits GalvaraFormModi

            ''' <summary>
            ''' Walks the direct children of control, records one entry per supported control and
            ''' recurses into any child that matches no supported type, so nested panels and group
            ''' boxes are covered. Each call appends new entries and attaches handlers again, so
            ''' calling it twice on the same container gives duplicate entries and
            ''' CapturarCambiosControl runs twice per event.
            ''' </summary>
            Public Sub GuardarEstadoControlesRecursivo2(control As Control)
                For Each ctlCont As Control In control.Controls
                    ' Every cast is attempted before branching; only the first non-Nothing one in
                    ' the ElseIf chain below is used. The chain order therefore decides the branch
                    ' when a control matches several types, for example CheckBoxI is tested before
                    ' plain CheckBox and RadioButtonI before plain RadioButton.
                    Dim ctlLabelBase As LabelBase = TryCast(ctlCont, LabelBase)
                    Dim cTextBox As TextBox = TryCast(ctlCont, TextBox)
                    Dim cLabelBuscar As LabelBuscar = TryCast(ctlCont, LabelBuscar)
                    Dim cRichTextBox As RichTextBox = TryCast(ctlCont, RichTextBox)
                    Dim cNumericUpDown As NumericUpDown = TryCast(ctlCont, NumericUpDown)
                    Dim cComboBox As ComboBox = TryCast(ctlCont, ComboBox)
                    Dim cListBox As ListBox = TryCast(ctlCont, ListBox)
                    Dim cDateTimePicker As DateTimePicker = TryCast(ctlCont, DateTimePicker)
                    Dim cDataGridView As DataGridView = TryCast(ctlCont, DataGridView)
                    Dim cPictureBox As PictureBox = TryCast(ctlCont, PictureBox)
                    Dim ctChekBox As CheckBoxI = TryCast(ctlCont, CheckBoxI)
                    Dim chkVerde As CheckBox = TryCast(ctlCont, CheckBox)
                    Dim cRadioButtonI As RadioButtonI = TryCast(ctlCont, RadioButtonI)
                    Dim cRadioButton As RadioButton = TryCast(ctlCont, RadioButton)

                    ' Starts empty so every branch that does not assign it records an empty
                    ' snapshot.
                    Dim strText As String = String.Empty
                    If ctlLabelBase IsNot Nothing Then
                        ' A LabelBase is never recorded itself; its children are walked only when
                        ' RealizarSeguimientoDeCambios is set, otherwise the whole subtree is
                        ' skipped.
                        If ctlLabelBase.RealizarSeguimientoDeCambios Then GuardarEstadoControlesRecursivo2(ctlCont)
                    ElseIf cTextBox IsNot Nothing Then
                        strText = cTextBox.Text
                        myListEstadoControl.Add(New EstadoControl(cTextBox, strText))
                        AddHandler cTextBox.TextChanged, AddressOf CapturarCambiosControl
                    ElseIf cLabelBuscar IsNot Nothing Then
                        ' The snapshot is the Valor text, and the event watched is
                        ' IdSeleccionadoCambiado rather than a text change.
                        strText = cLabelBuscar.Valor
                        myListEstadoControl.Add(New EstadoControl(cLabelBuscar, strText))
                        AddHandler cLabelBuscar.IdSeleccionadoCambiado, AddressOf CapturarCambiosControl
                    ElseIf cRichTextBox IsNot Nothing Then
                        strText = cRichTextBox.Text
                        myListEstadoControl.Add(New EstadoControl(cRichTextBox, strText))
                        AddHandler cRichTextBox.TextChanged, AddressOf CapturarCambiosControl
                    ElseIf cNumericUpDown IsNot Nothing Then
                        ' The Decimal Value is converted implicitly to text, so the snapshot
                        ' follows the current culture's number format, for example 1.5 may become
                        ' "1,5".
                        strText = cNumericUpDown.Value
                        myListEstadoControl.Add(New EstadoControl(cNumericUpDown, strText))
                        AddHandler cNumericUpDown.ValueChanged, AddressOf CapturarCambiosControl
                    ElseIf cComboBox IsNot Nothing Then
                        ' No selection is stored as an empty string and a DBNull selection as the
                        ' literal "DBNull", so the two stay distinguishable; any other
                        ' SelectedValue is converted implicitly to text, for example 7 becomes
                        ' "7".
                        If cComboBox.SelectedValue Is Nothing Then
                            strText = String.Empty
                        ElseIf cComboBox.SelectedValue Is DBNull.Value Then
                            strText = "DBNull"
                        Else
                            strText = cComboBox.SelectedValue
                        End If
                        myListEstadoControl.Add(New EstadoControl(cComboBox, strText))
                        AddHandler cComboBox.SelectedValueChanged, AddressOf CapturarCambiosControl
                    ElseIf cListBox IsNot Nothing Then
                        ' The snapshot is whatever text CreaListaEnteros builds from the list box.
                        strText = CreaListaEnteros(cListBox)
                        myListEstadoControl.Add(New EstadoControl(cListBox, strText))
                        AddHandler cListBox.SelectedValueChanged, AddressOf CapturarCambiosControl
                    ElseIf cDateTimePicker IsNot Nothing Then
                        ' An unchecked picker is stored as empty, so switching it off and on
                        ' changes the snapshot even when the date stays the same.
                        If cDateTimePicker.Checked Then
                            strText = cDateTimePicker.Value
                        Else
                            strText = String.Empty
                        End If
                        myListEstadoControl.Add(New EstadoControl(cDateTimePicker, strText))
                        ' Both LostFocus and ValueChanged are hooked, so the handler also runs
                        ' when focus leaves the picker without a value change.
                        AddHandler cDateTimePicker.LostFocus, AddressOf CapturarCambiosControl
                        AddHandler cDateTimePicker.ValueChanged, AddressOf CapturarCambiosControl
                    ElseIf cDataGridView IsNot Nothing Then
                        ' When grid tracking is off, grids are neither recorded nor hooked, and
                        ' their children are not walked.
                        If bSeguimientoCambiosGrids = True Then
                            'Obtiene el estado del dataGrid (string Xml)
                            Dim dataSetGrid As New Data.DataSet
                            Dim dataTableGrid As New Data.DataTable
                            Dim dataViewGrid As New Data.DataView
                            Dim objStringWriter As New StringWriter
                            Dim iContador As Integer
                            ' Only one of these casts can succeed for a given DataSource; the
                            ' initial New instances are replaced here, so the unused ones end up
                            ' Nothing.
                            dataSetGrid = TryCast(cDataGridView.DataSource, Data.DataSet)
                            dataTableGrid = TryCast(cDataGridView.DataSource, Data.DataTable)
                            dataViewGrid = TryCast(cDataGridView.DataSource, Data.DataView)
                            If dataSetGrid IsNot Nothing Then
                                ' Names every unnamed table after its index before serialising,
                                ' for example unnamed tables at positions 0 and 2 become
                                ' DataTable0 and DataTable2.
                                For iContador = 0 To dataSetGrid.Tables.Count - 1
                                    If dataSetGrid.Tables(iContador).TableName = String.Empty Then
                                        dataSetGrid.Tables(iContador).TableName = "DataTable" & iContador.ToString
                                    End If
                                Next
                                ' With WriteSchema the XML carries the schema together with the
                                ' rows, so the whole bound data becomes one comparable string.
                                If bSeguimientoCambiosGridsMetodoAlternativo = False Then
                                    dataSetGrid.WriteXml(objStringWriter, XmlWriteMode.WriteSchema) 'Para obtener el estado inicial de cada registro por separado
                                End If
                            ElseIf dataTableGrid IsNot Nothing Then
                                ' DataTable.WriteXml throws when the table has no name, so an
                                ' unnamed table is given DataTable1 first.
                                If dataTableGrid.TableName = String.Empty Then dataTableGrid.TableName = "DataTable1"
                                If bSeguimientoCambiosGridsMetodoAlternativo = False Then
                                    dataTableGrid.WriteXml(objStringWriter, XmlWriteMode.WriteSchema)
                                End If
                            ElseIf dataViewGrid IsNot Nothing Then
                                Dim dataTableVista As Data.DataTable
                                ' ToTable builds a new table from the rows the view exposes, so
                                ' the snapshot reflects the view's filter and sort; the new table
                                ' is only serialised and never hooked.
                                dataTableVista = dataViewGrid.ToTable
                                If dataTableVista.TableName = String.Empty Then dataTableVista.TableName = "DataTable1"
                                If bSeguimientoCambiosGridsMetodoAlternativo = False Then
                                    dataTableVista.WriteXml(objStringWriter, XmlWriteMode.WriteSchema)
                                End If
                            Else
                                ' A DataSource that is none of the three types, including Nothing,
                                ' makes the grid be skipped with no entry and no handler.
                                Continue For
                            End If
                            ' Under the alternative method no XML is produced and the recorded
                            ' text is empty; only the DataTable reference, when there is one, goes
                            ' with the entry.
                            If bSeguimientoCambiosGridsMetodoAlternativo = False Then
                                strText = objStringWriter.ToString   'Obtiene el estado del dataGrid
                            Else
                                strText = ""
                            End If
                            ' dataTableGrid is Nothing here for DataSet and DataView sources, so
                            ' only a grid bound directly to a DataTable stores its table.
                            myListEstadoControl.Add(New EstadoControl(cDataGridView, strText, dataTableGrid))

                            ' DataSourceChanged is hooked for every recorded grid, so rebinding
                            ' the grid is also captured.
                            AddHandler cDataGridView.DataSourceChanged, AddressOf CapturarCambiosControl
                            ' Row events can be watched only when the source is a DataTable;
                            ' DataSet and DataView sources rely on DataSourceChanged alone.
                            If dataTableGrid IsNot Nothing Then
                                AddHandler dataTableGrid.TableNewRow, AddressOf CapturarCambiosControl
                                AddHandler dataTableGrid.RowChanged, AddressOf CapturarCambiosControl
                                AddHandler dataTableGrid.RowDeleted, AddressOf CapturarCambiosControl
                                AddHandler dataTableGrid.TableCleared, AddressOf CapturarCambiosControl
                            End If
                        End If
                    ElseIf cPictureBox IsNot Nothing Then
                        Dim memStream1 As New MemoryStream
                        ' In a single-line If the statements joined by the colon all belong to the
                        ' Else part, so with an image it is saved as JPEG and its bytes become
                        ' Base64. GetBuffer returns the stream's whole internal buffer, which can
                        ' be longer than the bytes written, so the text covers that buffer length.
                        If (cPictureBox.Image Is Nothing) Then strText = String.Empty Else cPictureBox.Image.Save(memStream1, System.Drawing.Imaging.ImageFormat.Jpeg) : strText = Convert.ToBase64String(memStream1.GetBuffer())
                        myListEstadoControl.Add(New EstadoControl(cPictureBox, strText))
                        ' Paint is the event watched, so the handler runs on each repaint, not
                        ' only when the image is replaced.
                        AddHandler cPictureBox.Paint, AddressOf CapturarCambiosControl
                    ElseIf ctChekBox IsNot Nothing Then
                        ' A CheckBoxI with tracking off is neither recorded nor walked into.
                        If ctChekBox.RealizarSeguimientoDeCambios Then
                            ' CheckState.ToString gives the enum name, for example "Checked",
                            ' "Unchecked" or "Indeterminate", so the third state is kept apart
                            ' from unchecked.
                            strText = ctChekBox.CheckState.ToString
                            myListEstadoControl.Add(New EstadoControl(ctChekBox, strText))
                            AddHandler ctChekBox.CheckedChanged, AddressOf CapturarCambiosControl
                            AddHandler ctChekBox.CheckStateChanged, AddressOf CapturarCambiosControl
                        End If
                    ElseIf chkVerde IsNot Nothing Then
                        strText = chkVerde.CheckState.ToString
                        myListEstadoControl.Add(New EstadoControl(chkVerde, strText))
                        AddHandler chkVerde.CheckedChanged, AddressOf CapturarCambiosControl
                        AddHandler chkVerde.CheckStateChanged, AddressOf CapturarCambiosControl
                    ElseIf cRadioButtonI IsNot Nothing Then
                        ' A RadioButtonI with tracking off is skipped entirely, as with CheckBoxI.
                        If cRadioButtonI.RealizarSeguimientoDeCambios = True Then
                            strText = cRadioButtonI.Checked.ToString
                            myListEstadoControl.Add(New EstadoControl(cRadioButtonI, strText))
                            AddHandler cRadioButtonI.CheckedChanged, AddressOf CapturarCambiosControl
                        End If
                    ElseIf cRadioButton IsNot Nothing Then
                        ' Checked.ToString gives "True" or "False".
                        strText = cRadioButton.Checked.ToString
                        myListEstadoControl.Add(New EstadoControl(cRadioButton, strText))
                        AddHandler cRadioButton.CheckedChanged, AddressOf CapturarCambiosControl
                    Else
                        ' Any other control, including one with no children, is treated as a
                        ' container; a control with no children adds nothing.
                        GuardarEstadoControlesRecursivo2(ctlCont)
                    End If
                Next
            End Sub

            ''' <summary>
            ''' Same walk, type order, snapshot rules and handler hooks as
            ''' GuardarEstadoControlesRecursivo2, written as nested Else blocks so each cast runs
            ''' only after the previous ones fail.
            ''' </summary>
            Public Sub GuardarEstadoControlesRecursivo(control As Control)
                For Each ctlCont As Control In control.Controls
                    Dim ctlLabelBase As LabelBase = TryCast(ctlCont, LabelBase)
                    Dim strText As String = String.Empty
                    If ctlLabelBase IsNot Nothing Then
                        ' The recursion goes through this method, not the flat version, so the
                        ' whole tree is handled by one variant.
                        If ctlLabelBase.RealizarSeguimientoDeCambios Then GuardarEstadoControlesRecursivo(ctlCont)
                    Else
                        ' Each further type is cast only inside the Else of the previous test, so
                        ' the nesting order here is the same priority order as the ElseIf chain
                        ' above.
                        Dim cTextBox As TextBox = TryCast(ctlCont, TextBox)
                        If cTextBox IsNot Nothing Then
                            strText = cTextBox.Text
                            myListEstadoControl.Add(New EstadoControl(cTextBox, strText))
                            AddHandler cTextBox.TextChanged, AddressOf CapturarCambiosControl
                        Else
                            Dim cLabelBuscar As LabelBuscar = TryCast(ctlCont, LabelBuscar)
                            If cLabelBuscar IsNot Nothing Then
                                strText = cLabelBuscar.Valor
                                myListEstadoControl.Add(New EstadoControl(cLabelBuscar, strText))
                                AddHandler cLabelBuscar.IdSeleccionadoCambiado, AddressOf CapturarCambiosControl
                            Else
                                Dim cRichTextBox As RichTextBox = TryCast(ctlCont, RichTextBox)
                                If cRichTextBox IsNot Nothing Then
                                    strText = cRichTextBox.Text
                                    myListEstadoControl.Add(New EstadoControl(cRichTextBox, strText))
                                    AddHandler cRichTextBox.TextChanged, AddressOf CapturarCambiosControl
                                Else
                                    Dim cNumericUpDown As NumericUpDown = TryCast(ctlCont, NumericUpDown)
                                    If cNumericUpDown IsNot Nothing Then
                                        strText = cNumericUpDown.Value
                                        myListEstadoControl.Add(New EstadoControl(cNumericUpDown, strText))
                                        AddHandler cNumericUpDown.ValueChanged, AddressOf CapturarCambiosControl
                                    Else
                                        Dim cComboBox As ComboBox = TryCast(ctlCont, ComboBox)
                                        If cComboBox IsNot Nothing Then
                                            If cComboBox.SelectedValue Is Nothing Then
                                                strText = String.Empty
                                            ElseIf cComboBox.SelectedValue Is DBNull.Value Then
                                                strText = "DBNull"
                                            Else
                                                strText = cComboBox.SelectedValue
                                            End If
                                            myListEstadoControl.Add(New EstadoControl(cComboBox, strText))
                                            AddHandler cComboBox.SelectedValueChanged, AddressOf CapturarCambiosControl
                                        Else
                                            Dim cListBox As ListBox = TryCast(ctlCont, ListBox)
                                            If cListBox IsNot Nothing Then
                                                strText = CreaListaEnteros(cListBox)
                                                myListEstadoControl.Add(New EstadoControl(cListBox, strText))
                                                AddHandler cListBox.SelectedValueChanged, AddressOf CapturarCambiosControl
                                            Else
                                                Dim cDateTimePicker As DateTimePicker = TryCast(ctlCont, DateTimePicker)
                                                If cDateTimePicker IsNot Nothing Then
                                                    If cDateTimePicker.Checked Then
                                                        strText = cDateTimePicker.Value
                                                    Else
                                                        strText = String.Empty
                                                    End If
                                                    myListEstadoControl.Add(New EstadoControl(cDateTimePicker, strText))
                                                    AddHandler cDateTimePicker.LostFocus, AddressOf CapturarCambiosControl
                                                    AddHandler cDateTimePicker.ValueChanged, AddressOf CapturarCambiosControl
                                                Else
                                                    Dim cDataGridView As DataGridView = TryCast(ctlCont, DataGridView)
                                                    If cDataGridView IsNot Nothing Then
                                                        ' Same grid handling as above: DataSet, then
                                                        ' DataTable, then DataView, with unsupported sources
                                                        ' skipped by Continue For.
                                                        If bSeguimientoCambiosGrids = True Then
                                                            'Obtiene el estado del dataGrid (string Xml)
                                                            Dim dataSetGrid As New Data.DataSet
                                                            Dim dataTableGrid As New Data.DataTable
                                                            Dim dataViewGrid As New Data.DataView
                                                            Dim objStringWriter As New StringWriter
                                                            Dim iContador As Integer
                                                            dataSetGrid = TryCast(cDataGridView.DataSource, Data.DataSet)
                                                            dataTableGrid = TryCast(cDataGridView.DataSource, Data.DataTable)
                                                            dataViewGrid = TryCast(cDataGridView.DataSource, Data.DataView)
                                                            If dataSetGrid IsNot Nothing Then
                                                                For iContador = 0 To dataSetGrid.Tables.Count - 1
                                                                    If dataSetGrid.Tables(iContador).TableName = String.Empty Then
                                                                        dataSetGrid.Tables(iContador).TableName = "DataTable" & iContador.ToString
                                                                    End If
                                                                Next
                                                                If bSeguimientoCambiosGridsMetodoAlternativo = False Then
                                                                    dataSetGrid.WriteXml(objStringWriter, XmlWriteMode.WriteSchema) 'Para obtener el estado inicial de cada registro por separado
                                                                End If
                                                            ElseIf dataTableGrid IsNot Nothing Then
                                                                If dataTableGrid.TableName = String.Empty Then dataTableGrid.TableName = "DataTable1"
                                                                If bSeguimientoCambiosGridsMetodoAlternativo = False Then
                                                                    dataTableGrid.WriteXml(objStringWriter, XmlWriteMode.WriteSchema)
                                                                End If
                                                            ElseIf dataViewGrid IsNot Nothing Then
                                                                Dim dataTableVista As Data.DataTable
                                                                dataTableVista = dataViewGrid.ToTable
                                                                If dataTableVista.TableName = String.Empty Then dataTableVista.TableName = "DataTable1"
                                                                If bSeguimientoCambiosGridsMetodoAlternativo = False Then
                                                                    dataTableVista.WriteXml(objStringWriter, XmlWriteMode.WriteSchema)
                                                                End If
                                                            Else
                                                                ' Continue For moves to the next sibling in the
                                                                ' outer loop, so nothing is recorded for this grid
                                                                ' and its children are not walked.
                                                                Continue For
                                                            End If
                                                            If bSeguimientoCambiosGridsMetodoAlternativo = False Then
                                                                strText = objStringWriter.ToString   'Obtiene el estado del dataGrid
                                                            Else
                                                                strText = ""
                                                            End If
                                                            ' The third argument is Nothing unless the grid is
                                                            ' bound directly to a DataTable.
                                                            myListEstadoControl.Add(New EstadoControl(cDataGridView, strText, dataTableGrid))

                                                            AddHandler cDataGridView.DataSourceChanged, AddressOf CapturarCambiosControl
                                                            If dataTableGrid IsNot Nothing Then
                                                                AddHandler dataTableGrid.TableNewRow, AddressOf CapturarCambiosControl
                                                                AddHandler dataTableGrid.RowChanged, AddressOf CapturarCambiosControl
                                                                AddHandler dataTableGrid.RowDeleted, AddressOf CapturarCambiosControl
                                                                AddHandler dataTableGrid.TableCleared, AddressOf CapturarCambiosControl
                                                            End If
                                                        End If
                                                    Else
                                                        Dim cPictureBox As PictureBox = TryCast(ctlCont, PictureBox)
                                                        If cPictureBox IsNot Nothing Then
                                                            Dim memStream1 As New MemoryStream
                                                            ' The colon-joined statements run only in the Else
                                                            ' part, so a PictureBox without an image gets an
                                                            ' empty snapshot and no stream write.
                                                            If (cPictureBox.Image Is Nothing) Then strText = String.Empty Else cPictureBox.Image.Save(memStream1, System.Drawing.Imaging.ImageFormat.Jpeg) : strText = Convert.ToBase64String(memStream1.GetBuffer())
                                                            myListEstadoControl.Add(New EstadoControl(cPictureBox, strText))
                                                            AddHandler cPictureBox.Paint, AddressOf CapturarCambiosControl
                                                        Else
                                                            'ctChekBoxI
                                                            Dim ctChekBox As CheckBoxI = TryCast(ctlCont, CheckBoxI)
                                                            ' CheckBoxI is tested in the branch nested before
                                                            ' plain CheckBox, so a control matching both is
                                                            ' handled here and a disabled tracking flag skips
                                                            ' it.
                                                            If ctChekBox IsNot Nothing Then
                                                                If ctChekBox.RealizarSeguimientoDeCambios Then
                                                                    strText = ctChekBox.CheckState.ToString
                                                                    myListEstadoControl.Add(New EstadoControl(ctChekBox, strText))
                                                                    AddHandler ctChekBox.CheckedChanged, AddressOf CapturarCambiosControl
                                                                    AddHandler ctChekBox.CheckStateChanged, AddressOf CapturarCambiosControl
                                                                End If
                                                            Else
                                                                'CheckBoxVerde
                                                                Dim chkVerde As CheckBox = TryCast(ctlCont, CheckBox)
                                                                If chkVerde IsNot Nothing Then
                                                                    strText = chkVerde.CheckState.ToString
                                                                    myListEstadoControl.Add(New EstadoControl(chkVerde, strText))
                                                                    AddHandler chkVerde.CheckedChanged, AddressOf CapturarCambiosControl
                                                                    AddHandler chkVerde.CheckStateChanged, AddressOf CapturarCambiosControl
                                                                Else
                                                                    ' RadioButtonI is tested before plain RadioButton,
                                                                    ' matching the flat version's priority.
                                                                    Dim cRadioButtonI As RadioButtonI = TryCast(ctlCont, RadioButtonI)
                                                                    If cRadioButtonI IsNot Nothing Then
                                                                        If cRadioButtonI.RealizarSeguimientoDeCambios = True Then
                                                                            strText = cRadioButtonI.Checked.ToString
                                                                            myListEstadoControl.Add(New EstadoControl(cRadioButtonI, strText))
                                                                            AddHandler cRadioButtonI.CheckedChanged, AddressOf CapturarCambiosControl
                                                                        End If
                                                                    Else
                                                                        Dim cRadioButton As RadioButton = TryCast(ctlCont, RadioButton)
                                                                        If cRadioButton IsNot Nothing Then
                                                                            strText = cRadioButton.Checked.ToString
                                                                            myListEstadoControl.Add(New EstadoControl(cRadioButton, strText))
                                                                            AddHandler cRadioButton.CheckedChanged, AddressOf CapturarCambiosControl
                                                                        Else
                                                                            ' Reached only when no supported type matched, so
                                                                            ' only unrecognised controls are walked as
                                                                            ' containers.
                                                                            GuardarEstadoControlesRecursivo(ctlCont)
                                                                        End If
                                                                    End If
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next
            End Sub

            ''' <summary>
            ''' Removes the entries of every descendant of control, but not of control itself. Only
            ''' list entries are removed; handlers attached by the Guardar methods stay subscribed.
            ''' </summary>
            Public Sub QuitarEstadoControlesRecursivo(control As Control)
                ' With no list there is nothing to remove, and the method returns before walking
                ' the tree.
                If myListEstadoControl Is Nothing Then Exit Sub
                For Each ctlCont As Control In control.Controls
                    ' Walks indexes from last to first so RemoveAt does not shift entries that are
                    ' still to be checked; every entry for the same control is removed, duplicates
                    ' included.
                    For j As Integer = myListEstadoControl.Count - 1 To 0 Step -1
                        ' Entries are matched by reference to the control instance, not by name or
                        ' value.
                        If myListEstadoControl(j).Control Is ctlCont Then myListEstadoControl.RemoveAt(j)
                    Next
                    QuitarEstadoControlesRecursivo(ctlCont) 'hay contenedores dentro de contenedores como por ejemplo panel dentro de panel
                Next
            End Sub

            ''' <summary>
            ''' Marks the form as modified without any control event, for changes that the recorded
            ''' snapshots cannot see.
            ''' </summary>
            Public Sub SeñalizarModificacion()
                ' The flag is set before ActualizarSeñalizadoEstadoModificacion runs, so that call
                ' already sees the form as modified.
                bModificacionDetectada = True
                ActualizarSeñalizadoEstadoModificacion()
            End Sub

        End Class

    End Class
End Namespace
