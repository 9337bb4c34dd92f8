''' <summary>
''' Keeps an unrotated copy of the assigned image and shows a rotated or mirrored version, so
''' changing Rotacion or Volteado redraws from that copy and transformations never accumulate.
''' </summary>
Public Class PictureBoxI
    Inherits System.Windows.Forms.PictureBox

    ''' <summary>
    ''' Enumerado con las distintos tipos de rotación que se pueden realizar con la imagen
    ''' </summary>
    Public Enum TipoRotacion
        Ninguna
        Rotacion90
        Rotacion180
        Rotacion270
    End Enum

    ''' <summary>
    ''' Enumerado con las distintos tipos de volteo que se pueden realizar con la imagen
    ''' </summary>
    Public Enum TipoVolteado
        Ninguno
        X
        Y
        XY
    End Enum

    'Para guardar o tomar el valor que el usuario asigne a la propiedad Rotación
    '-----------------------------------------------------------------------------------------------
    Private iTipoRotacion As TipoRotacion

    'Para guardar o tomar el valor que el usuario asigne a la propiedad Volteado
    '-----------------------------------------------------------------------------------------------
    Private iTipoVolteado As TipoVolteado

    'Para guardar la imagen original que el usuario asigna al control
    '-----------------------------------------------------------------------------------------------
    Private myImageBase As Drawing.Image

    ''' <summary>
    ''' Obtiene o establece el tipo de rotación que se aplicará a la imagen.
    ''' </summary>
    <System.ComponentModel.Description("Obtiene o establece el tipo de rotación que se aplicará a la imagen.")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Category("Varios (otros)")> _
    Public Property Rotacion() As TipoRotacion
        Get
            Return iTipoRotacion
        End Get
        Set(ByVal Value As TipoRotacion)
            ' Reassigning the stored original clones it again and rotates the old instance for
            ' display, so the kept copy stays untransformed. With no image set, this only clears
            ' the base image again.
            iTipoRotacion = Value
            'Aplica los cambios al tipo de rotación
            '-----------------------------------------------------------------------------------------------
            Image = myImageBase
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece el tipo de volteado que se aplicará a la imagen.
    ''' </summary>
    <System.ComponentModel.Description("Obtiene o establece el tipo de volteado que se aplicará a la imagen.")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Category("Varios (otros)")> _
     Public Property Volteado() As TipoVolteado
        Get
            Return iTipoVolteado
        End Get
        Set(ByVal Value As TipoVolteado)
            iTipoVolteado = Value
            'Aplica los cambios al tipo de volteado
            '-----------------------------------------------------------------------------------------------
            Image = myImageBase
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece la imagen que se mostrará.
    ''' </summary>
    <System.ComponentModel.Description("Obtiene o establece la imagen que se mostrará.")> _
    <System.ComponentModel.Browsable(True)> _
     <System.ComponentModel.Category("Varios (otros)")> _
     Public Overloads Property Image() As Drawing.Image
        Get
            ' Returns the untransformed copy, not the instance on screen, so reading Image and
            ' assigning it back does not rotate twice.
            Return myImageBase
        End Get
        Set(ByVal value As System.Drawing.Image)
            ' The instance passed in is rotated in place and displayed. Only its clone is kept as
            ' the original.
            If value IsNot Nothing Then
                'Obtiene una copia de la imagen original
                '-----------------------------------------------------------------------------------------------
                myImageBase = CType(value.Clone, Drawing.Image)
                'Modifica la imagen y la asigna al control
                '-----------------------------------------------------------------------------------------------
                value.RotateFlip(CogerTipoInterno)
            Else
                myImageBase = Nothing
            End If
            MyBase.Image = value
        End Set
    End Property

    ''' <summary>
    ''' Devuelve el dato a utilizar basado en las propiedades Rotacion y Volteado
    ''' </summary>
    Private Function CogerTipoInterno() As System.Drawing.RotateFlipType

        'Analiza los valores las dos
        '-----------------------------------------------------------------------------------------------
        Select Case iTipoRotacion
            ' If neither setting matches a case, the function returns zero, which is
            ' RotateNoneFlipNone.
            Case PictureBoxI.TipoRotacion.Ninguna
                Select Case iTipoVolteado
                    Case TipoVolteado.Ninguno
                        Return Drawing.RotateFlipType.RotateNoneFlipNone
                    Case TipoVolteado.X
                        Return Drawing.RotateFlipType.RotateNoneFlipX
                    ' A vertical flip equals a 180-degree turn plus a horizontal flip, so Y maps
                    ' to Rotate180FlipX and XY to Rotate180FlipNone.
                    Case TipoVolteado.Y
                        Return Drawing.RotateFlipType.Rotate180FlipX
                    Case TipoVolteado.XY
                        Return Drawing.RotateFlipType.Rotate180FlipNone
                End Select
            Case PictureBoxI.TipoRotacion.Rotacion90
                Select Case iTipoVolteado
                    Case TipoVolteado.Ninguno
                        Return Drawing.RotateFlipType.Rotate90FlipNone
                    Case TipoVolteado.X
                        Return Drawing.RotateFlipType.Rotate90FlipX
                    ' Rotating 90 and flipping vertically gives the same result as rotating 270
                    ' and flipping horizontally.
                    Case TipoVolteado.Y
                        Return Drawing.RotateFlipType.Rotate270FlipX
                    Case TipoVolteado.XY
                        Return Drawing.RotateFlipType.Rotate270FlipNone
                End Select
            Case PictureBoxI.TipoRotacion.Rotacion180
                Select Case iTipoVolteado
                    Case TipoVolteado.Ninguno
                        Return Drawing.RotateFlipType.Rotate180FlipNone
                    Case TipoVolteado.X
                        Return Drawing.RotateFlipType.Rotate180FlipX
                    Case TipoVolteado.Y
                        Return Drawing.RotateFlipType.RotateNoneFlipX
                    ' The two 180-degree turns cancel, so the image is shown unchanged.
                    Case TipoVolteado.XY
                        Return Drawing.RotateFlipType.RotateNoneFlipNone
                End Select
            Case PictureBoxI.TipoRotacion.Rotacion270
                Select Case iTipoVolteado
                    Case TipoVolteado.Ninguno
                        Return Drawing.RotateFlipType.Rotate270FlipNone
                    Case TipoVolteado.X
                        Return Drawing.RotateFlipType.Rotate270FlipX
                    Case TipoVolteado.Y
                        Return Drawing.RotateFlipType.Rotate90FlipX
                    Case TipoVolteado.XY
                        Return Drawing.RotateFlipType.Rotate90FlipNone
                End Select
        End Select
    End Function
End Class
