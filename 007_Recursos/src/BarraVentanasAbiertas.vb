' Keeps a toolbar with one button for each MDI child of the parent form. Each button holds a
' number 1, 2, 3… in its Tag, and a dictionary maps each window's handle to that number. The
' number minus one indexes the parent's MdiChildren. Adding appends the next number, and removing
' shifts every higher number down by one in both the buttons and the dictionary. HandleDestruido
' and HandleCreado carry a window's number across a change of its handle, and QuitarBoton falls
' back on the saved handle when the closing form has none.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports Recursos.Comun

   

<System.ComponentModel.ToolboxItem(True)>
Partial Public Class BarraVentanasAbiertas
    Inherits ToolStrip

    ''' <summary>
    ''' Handle saved by HandleDestruido for a window still in the dictionary. It stays non-zero
    ''' until HandleCreado rekeys the entry or QuitarBoton consumes it.
    ''' </summary>
    Private iHandleAntiguo As Integer
    ''' <summary>
    ''' Window number that belonged to iHandleAntiguo. HandleCreado stores it again under the new
    ''' handle.
    ''' </summary>
    Private iMdiChildrenAntiguo As Integer
    ''' <summary>
    ''' Number of the last right-clicked button; CerrarVentana closes MdiChildren at this number
    ''' minus one.
    ''' </summary>
    Private iIdBotonClickDerecho As Integer
    ''' <summary>
    ''' Window handle to 1-based button number; it must stay in step with every button's Tag.
    ''' </summary>
    Private myDictionaryVentanasAbiertas As New Dictionary(Of Integer, Integer)

    ''' <summary>
    ''' Appends a button numbered one past the highest Tag present, so with Tags 1, 2 and 3 the new
    ''' button gets 4. It leaves that button checked and every other one unchecked.
    ''' </summary>
    Public Sub AgregarBoton(ByVal formulario As Form)
        Dim ventanaId As Integer = 0
        myToolStripButton = New ToolStripButton
        For i As Integer = 0 To Items.Count - 1 Step 1
            Dim myToolStripButtonAux As ToolStripButton = TryCast(Items(i), System.Windows.Forms.ToolStripButton)
            If Not IsNothing(myToolStripButtonAux) Then
                myToolStripButtonAux.Checked = False
                If CType(myToolStripButtonAux.Tag, Integer) > ventanaId Then
                    ventanaId = CType(myToolStripButtonAux.Tag, Integer)
                End If
            End If
        Next
        myToolStripButton.Tag = ventanaId + 1
        myToolStripButton.Checked = True
        ' The form's Tag, when set, is the resource name of the icon shown on the button.
        If Not IsNothing(formulario.Tag) Then
            myToolStripButton.Image = TryCast(Declaraciones.GLOBAL_ResourceManager.GetObject(CType(formulario.Tag, String)), System.Drawing.Image)

        End If
        myToolStripButton.Text = formulario.Text

        AddHandler myToolStripButton.Click, AddressOf ClickToolStripButton
        AddHandler myToolStripButton.MouseDown, AddressOf ClickDerechoToolsStripButton
        Me.Items.Add(myToolStripButton)
        Dim btClass = TryCast(formulario, Comun.ControlUX.GalvaraForm)

        ' A hidden button still takes a number and a dictionary entry, so numbering keeps counting
        ' this child.
        If Not Comun.Datos.IsNullOrNothing(btClass) AndAlso Not btClass.AgregarBotonVentana Then
            myToolStripButton.Visible = False
        End If
        ' Dictionary.Add throws if this handle is already registered, so each form must be added
        ' once.
        myDictionaryVentanasAbiertas.Add(formulario.Handle, myToolStripButton.Tag)

    End Sub


    ''' <summary>
    ''' Forgets the form's number and renumbers everything above it; any exception is swallowed,
    ''' leaving the bar as it was at that point.
    ''' </summary>
    Public Sub QuitarBoton(ByVal formulario As Form)
        Try
            ' Under Mono a closing form's handle is destroyed before FormClosed: the handle that
            ' HandleDestruido kept for it stands in then.
            Dim idHandleFormulario As Integer = iHandleAntiguo
            ' The saved handle is used only once: it is cleared here whenever the form has no
            ' handle of its own.
            If formulario.IsHandleCreated Then idHandleFormulario = formulario.Handle Else iHandleAntiguo = 0
            If myDictionaryVentanasAbiertas.ContainsKey(idHandleFormulario) Then
                Dim myToolStripButtonABorrar As ToolStripButton = Nothing
                Dim ventanaId As Integer = myDictionaryVentanasAbiertas.Item(idHandleFormulario)
                myDictionaryVentanasAbiertas.Remove(idHandleFormulario)


                ' Example: with Tags 1 to 4 and number 2 removed, button 2 is picked for deletion
                ' and buttons 3 and 4 become 2 and 3.
                For i As Integer = 0 To Items.Count - 1 Step 1
                    Dim myToolStripButtonAux As ToolStripButton = TryCast(Items(i), System.Windows.Forms.ToolStripButton)
                    If Not IsNothing(myToolStripButtonAux) Then
                        If CType(myToolStripButtonAux.Tag, Integer) > ventanaId Then
                            myToolStripButtonAux.Tag = CType(myToolStripButtonAux.Tag, Integer) - 1
                        ElseIf CType(myToolStripButtonAux.Tag, Integer) = ventanaId Then
                            myToolStripButtonABorrar = myToolStripButtonAux
                        End If
                    End If
                Next
                Items.Remove(myToolStripButtonABorrar)
                ' A new dictionary is filled because changing values while enumerating Keys would
                ' break the enumeration. Entries above the removed number drop by one, as the
                ' buttons did.
                Dim myDictionaryVentanasAbiertasAux As New Dictionary(Of Integer, Integer)
                For Each idHandle As Integer In myDictionaryVentanasAbiertas.Keys
                    If myDictionaryVentanasAbiertas.Item(idHandle) > ventanaId Then
                        myDictionaryVentanasAbiertasAux.Add(idHandle, myDictionaryVentanasAbiertas.Item(idHandle) - 1)
                    Else
                        myDictionaryVentanasAbiertasAux.Add(idHandle, myDictionaryVentanasAbiertas.Item(idHandle))
                    End If
                Next
                myDictionaryVentanasAbiertas.Clear()
                myDictionaryVentanasAbiertas = myDictionaryVentanasAbiertasAux
            End If
        Catch
        End Try
    End Sub


    ''' <summary>
    ''' Checks only the button whose number belongs to this form's handle. An unknown handle or a
    ''' number of 0 leaves every button as it was.
    ''' </summary>
    Public Sub SeleccionarBoton(ByVal formulario As Form)
        Try
            If myDictionaryVentanasAbiertas.ContainsKey(formulario.Handle) Then
                Dim ventanaId As Integer = myDictionaryVentanasAbiertas.Item(formulario.Handle)
                If ventanaId <> 0 Then
                    For i As Integer = 0 To Items.Count - 1 Step 1
                        Dim myToolStripButtonAux As ToolStripButton = TryCast(Items(i), System.Windows.Forms.ToolStripButton)
                        If Not IsNothing(myToolStripButtonAux) Then
                            If CType(myToolStripButtonAux.Tag, Integer) = ventanaId Then
                                myToolStripButtonAux.Checked = True
                            Else
                                myToolStripButtonAux.Checked = False
                            End If
                        End If
                    Next
                End If
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' After a handle is recreated, moves the number saved by HandleDestruido from the old handle
    ''' to the new one; nothing happens when no handle is pending.
    ''' </summary>
    Public Sub HandleCreado(ByVal formulario As Form)
        If iHandleAntiguo <> 0 Then
            myDictionaryVentanasAbiertas.Remove(iHandleAntiguo)
            myDictionaryVentanasAbiertas.Add(formulario.Handle, iMdiChildrenAntiguo)
            iHandleAntiguo = 0
        End If
    End Sub

    ''' <summary>
    ''' Must be called before the handle goes away, while formulario.Handle still returns the value
    ''' used as the dictionary key.
    ''' </summary>
    Public Sub HandleDestruido(ByVal formulario As Form)
        If myDictionaryVentanasAbiertas.ContainsKey(formulario.Handle) Then
            iHandleAntiguo = formulario.Handle
            iMdiChildrenAntiguo = myDictionaryVentanasAbiertas.Item(formulario.Handle)
        End If
    End Sub

    ''' <summary>
    ''' Clicking the already-checked button toggles its window between minimized and restored. Any
    ''' other button becomes the only checked one and its window is restored, brought to front and
    ''' focused. Parent must be a Form.
    ''' </summary>
    Private Sub ClickToolStripButton(ByVal sender As Object, ByVal e As EventArgs)
        Dim boton As ToolStripButton = CType(sender, ToolStripButton)
        Dim formularioPadre As Form = CType(Me.Parent, Form)
        If boton.Checked Then
            If formularioPadre.MdiChildren(CType(boton.Tag, Integer) - 1).WindowState = FormWindowState.Minimized Then
                Restaurar(formularioPadre.MdiChildren(CType(boton.Tag, Integer) - 1))
            Else
                formularioPadre.MdiChildren(CType(boton.Tag, Integer) - 1).WindowState = FormWindowState.Minimized
            End If
        Else
            For i As Integer = 0 To Items.Count - 1 Step 1
                Dim myToolStripButtonAux As ToolStripButton = TryCast(Items(i), System.Windows.Forms.ToolStripButton)
                If Not IsNothing(myToolStripButtonAux) Then
                    myToolStripButtonAux.Checked = False
                End If
            Next
            boton.Checked = True
            Restaurar(formularioPadre.MdiChildren(CType(boton.Tag, Integer) - 1))
            formularioPadre.MdiChildren(CType(boton.Tag, Integer) - 1).BringToFront()
            formularioPadre.MdiChildren(CType(boton.Tag, Integer) - 1).Focus()
        End If

    End Sub

    ''' <summary>
    ''' Sets the window Normal. Under Mono a minimized MDI child keeps its normal size and place as
    ''' its Bounds, and set Normal it stays the 160x24 bar of its icon: they are set again.
    ''' </summary>
    Private Sub Restaurar(ByVal formulario As Form)
        Dim limites As Rectangle = formulario.Bounds
        ' The state is read before changing it, because after setting Normal there is no way to
        ' know whether the window was minimized.
        Dim bMinimizado As Boolean = formulario.WindowState = FormWindowState.Minimized
        formulario.WindowState = FormWindowState.Normal
        If bMinimizado AndAlso Environment.OSVersion.Platform = PlatformID.Unix Then formulario.Bounds = limites
    End Sub

    ''' <summary>
    ''' Only a right button press records the button's number and enables the close item of the
    ''' context menu.
    ''' </summary>
    Private Sub ClickDerechoToolsStripButton(ByVal sender As Object, ByVal e As MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim myButton As ToolStripButton = CType(sender, ToolStripButton)
            iIdBotonClickDerecho = myButton.Tag
            myMenuClick.Items("uxCerrarToolStripMenuItem").Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Closes every child that has a button, except GalvaraForm windows with AgregarBotonVentana
    ''' off. The first exception ends the loop silently.
    ''' </summary>
    Public Sub CerrarTodasVentanas(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim formularioPadre As Form = CType(Me.Parent, Form)

            ' Walks from the last item down, so lower indices stay valid if closing a child
            ' removes its button from Items.
            For i As Integer = Items.Count - 1 To 0 Step -1
                Dim myToolStripButtonAux As ToolStripButton = TryCast(Items(i), System.Windows.Forms.ToolStripButton)
                If Not IsNothing(myToolStripButtonAux) Then
                    Dim formularioHijo As Recursos.Comun.ControlUX.GalvaraForm = TryCast(formularioPadre.MdiChildren(CType(Items(i).Tag, Integer) - 1), Recursos.Comun.ControlUX.GalvaraForm)
                    If Comun.Datos.IsNullOrNothing(formularioHijo) OrElse formularioHijo.AgregarBotonVentana Then
                        formularioPadre.MdiChildren(CType(Items(i).Tag, Integer) - 1).Close()
                    End If

                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Closes the child of the last right-clicked button, indexed by its number minus one.
    ''' </summary>
    Private Sub CerrarVentana(ByVal sender As Object, ByVal e As EventArgs)
        Dim formularioPadre As Form = CType(Me.Parent, Form)
        formularioPadre.MdiChildren(iIdBotonClickDerecho - 1).Close()
    End Sub

    ''' <summary>
    ''' Disables the close item again, so it is enabled only after a right-click on a button.
    ''' </summary>
    Private Sub CerrarMyMenuClick(ByVal sender As Object, ByVal e As System.EventArgs)
        myMenuClick.Items("uxCerrarToolStripMenuItem").Enabled = False
    End Sub

    ''' <summary>
    ''' Copies the form's current Text onto its button, found through the handle's number; unknown
    ''' handles are ignored and exceptions swallowed.
    ''' </summary>
    Public Sub CambiarNombre(ByVal formulario As Comun.ControlUX.GalvaraForm)
        Try
            If Not myDictionaryVentanasAbiertas Is Nothing AndAlso myDictionaryVentanasAbiertas.ContainsKey(formulario.Handle) Then
                Dim ventanaId As Integer = myDictionaryVentanasAbiertas.Item(formulario.Handle)
                If ventanaId <> 0 Then
                    For i As Integer = 0 To Items.Count - 1 Step 1
                        Dim myToolStripButtonAux As ToolStripButton = TryCast(Items(i), System.Windows.Forms.ToolStripButton)
                        If Not IsNothing(myToolStripButtonAux) Then
                            If CType(myToolStripButtonAux.Tag, Integer) = ventanaId Then
                                myToolStripButtonAux.Text = formulario.Text
                            End If
                        End If
                    Next
                End If
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the button image from the resource named by the form's Tag, as AgregarBoton does,
    ''' for the button matching the form's handle.
    ''' </summary>
    Public Sub CambiarIcono(ByVal formulario As Comun.ControlUX.GalvaraForm)
        Try
            If Not myDictionaryVentanasAbiertas Is Nothing AndAlso myDictionaryVentanasAbiertas.ContainsKey(formulario.Handle) Then
                Dim ventanaId As Integer = myDictionaryVentanasAbiertas.Item(formulario.Handle)
                If ventanaId <> 0 Then
                    For i As Integer = 0 To Items.Count - 1 Step 1
                        Dim myToolStripButtonAux As ToolStripButton = TryCast(Items(i), System.Windows.Forms.ToolStripButton)
                        If Not IsNothing(myToolStripButtonAux) Then
                            If CType(myToolStripButtonAux.Tag, Integer) = ventanaId Then
                                myToolStripButtonAux.Image = TryCast(Declaraciones.GLOBAL_ResourceManager.GetObject(CType(formulario.Tag, String)), System.Drawing.Image)
                            End If
                        End If
                    Next
                End If
            End If
        Catch
        End Try
    End Sub

End Class
