' Exposes named images from the program's resources as typed, read-only members of My.Resources,
' with one property per resource key. Every getter follows one path: it asks the module's
' ResourceManager for the object stored under a literal key, passing the shared resourceCulture,
' and then casts the result to System.Drawing.Bitmap before returning it. No property stores its
' result in a field, so each read goes back to ResourceManager and uses whatever resourceCulture
' holds at that moment. Callers pick an image by naming its property, because no member here
' chooses an image from a runtime value.
Option Strict On
Option Explicit On

Namespace My.Resources
Partial Friend Module Resources

    ''' <summary>
    ''' Friend keeps the property inside this assembly, and the missing setter means the image can
    ''' only be changed by replacing the resource stored under "CasaGris", not through this code. If
    ''' GetObject yields Nothing, CType(Nothing, Bitmap) is also Nothing, and the caller gets
    ''' Nothing rather than an exception.
    ''' </summary>
    Friend ReadOnly Property CasaGris() As System.Drawing.Bitmap
        Get
            ' The string is matched against the resource store, not against the property name.
            ' Renaming the property alone keeps it working, but editing the literal changes which
            ' entry is read. resourceCulture is read on every call, so the culture in effect at
            ' read time decides the lookup.
            Dim obj As Object = ResourceManager.GetObject("CasaGris", resourceCulture)
            ' CType to a class type succeeds only when obj is a Bitmap or Nothing. Any other kind
            ' of object stored under this key makes the getter throw InvalidCastException in the
            ' caller.
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    ''' <summary>
    ''' "CasaGris16" is a separate key. CasaGris and CasaGris16 share nothing in code, so replacing
    ''' one stored image leaves the other untouched.
    ''' </summary>
    Friend ReadOnly Property CasaGris16() As System.Drawing.Bitmap
        Get
            ' Each getter repeats its key as a string literal, so the compiler cannot catch a
            ' misspelling. A wrong key shows up only at run time, in whatever GetObject returns
            ' for that string.
            Dim obj As Object = ResourceManager.GetObject("CasaGris16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    ''' <summary>
    ''' CasaVerde reads a different entry from CasaGris through the same fetch-and-cast path.
    ''' Choosing between the two is left entirely to the calling code.
    ''' </summary>
    Friend ReadOnly Property CasaVerde() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CasaVerde", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    ''' <summary>
    ''' Reading this property twice calls GetObject twice. A caller that needs the image repeatedly
    ''' can keep the returned reference instead of reading the property again.
    ''' </summary>
    Friend ReadOnly Property CasaVerde16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CasaVerde16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    ''' <summary>
    ''' Cascada and Cascada16 are linked only by their key strings. Nothing here checks that both
    ''' entries exist or match each other.
    ''' </summary>
    Friend ReadOnly Property Cascada() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Cascada", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Cascada16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Cascada16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    ''' <summary>
    ''' Cerrar has no "16"-suffixed sibling in this module. Code that uses the suffixed pattern
    ''' elsewhere cannot append "16" and expect a Cerrar16 property to exist.
    ''' </summary>
    Friend ReadOnly Property Cerrar() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Cerrar", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    ''' <summary>
    ''' The Check-prefixed properties make up many separate keys built from endings such as Azul,
    ''' Naranja, No, Si, Alternar and Varios. Code that switches image by state has to name each
    ''' property explicitly, because the getters take no argument.
    ''' </summary>
    Friend ReadOnly Property Check() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Check", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    ''' <summary>
    ''' Check16 fetches its own entry. A caller that needs both Check and Check16 makes two
    ''' independent lookups.
    ''' </summary>
    Friend ReadOnly Property Check16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Check16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property CheckAzul() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CheckAzul", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property CheckAzul16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CheckAzul16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    ''' <summary>
    ''' The CheckBoxes keys start with "CheckBoxes", not just "Check". A text search for "Check" in
    ''' the key strings matches both families, so filter on the full prefix when editing one of
    ''' them.
    ''' </summary>
    Friend ReadOnly Property CheckBoxes() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CheckBoxes", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property CheckBoxes16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CheckBoxes16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    ''' <summary>
    ''' CheckBoxesAzul and CheckBoxesNaranja are distinct entries from CheckBoxes. Replacing the
    ''' plain one does not alter either variant.
    ''' </summary>
    Friend ReadOnly Property CheckBoxesAzul() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CheckBoxesAzul", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property CheckBoxesAzul16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CheckBoxesAzul16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property CheckBoxesNaranja() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CheckBoxesNaranja", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property CheckBoxesNaranja16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CheckBoxesNaranja16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property CheckNaranja() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CheckNaranja", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property CheckNaranja16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CheckNaranja16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    ''' <summary>
    ''' CheckNo begins the "CheckNo" keys. CheckNoAlternar, CheckNoGris, CheckNoNaranja and
    ''' CheckNoVarios each name their own stored entry rather than being derived from this one.
    ''' </summary>
    Friend ReadOnly Property CheckNo() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CheckNo", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property CheckNo16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CheckNo16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    ''' <summary>
    ''' CheckNoAlternar reads exactly the key "CheckNoAlternar". Its Si counterpart,
    ''' CheckSiAlternar, is a separate property further down, and the two are not paired in code.
    ''' </summary>
    Friend ReadOnly Property CheckNoAlternar() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CheckNoAlternar", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property CheckNoAlternar16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CheckNoAlternar16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property CheckNoGris() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CheckNoGris", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property CheckNoGris16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CheckNoGris16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property CheckNoNaranja() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CheckNoNaranja", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property CheckNoNaranja16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CheckNoNaranja16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    ''' <summary>
    ''' CheckNoNaranjaVarios is one key in its own right. The getter does not build it at run time
    ''' from CheckNoNaranja and CheckNoVarios.
    ''' </summary>
    Friend ReadOnly Property CheckNoNaranjaVarios() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CheckNoNaranjaVarios", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property CheckNoNaranjaVarios16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CheckNoNaranjaVarios16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property CheckNoVarios() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CheckNoVarios", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property CheckNoVarios16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CheckNoVarios16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    ''' <summary>
    ''' CheckSi and CheckNo are unrelated lookups. Swapping an image between the two states means
    ''' choosing the other property, because no shared member takes a state value.
    ''' </summary>
    Friend ReadOnly Property CheckSi() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CheckSi", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property CheckSi16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CheckSi16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property CheckSiAlternar() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CheckSiAlternar", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property CheckSiAlternar16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CheckSiAlternar16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    ''' <summary>
    ''' CheckSiAmarillo, CheckSiGris and CheckSiRojo give the CheckSi keys more endings than the
    ''' CheckNo keys have. Check that a matching property exists before assuming a No variant with
    ''' the same ending.
    ''' </summary>
    Friend ReadOnly Property CheckSiAmarillo() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CheckSiAmarillo", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property CheckSiAmarillo16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CheckSiAmarillo16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    ''' <summary>
    ''' As with CheckNoNaranjaVarios, the "Varios" ending here belongs to a single stored key. It is
    ''' not composed from other images.
    ''' </summary>
    Friend ReadOnly Property CheckSiAmarilloVarios() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CheckSiAmarilloVarios", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property CheckSiAmarilloVarios16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CheckSiAmarilloVarios16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property CheckSiGris() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CheckSiGris", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property CheckSiGris16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CheckSiGris16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property CheckSiRojo() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CheckSiRojo", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property CheckSiRojo16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CheckSiRojo16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    ''' <summary>
    ''' Cliente and Cliente16 follow the same two-step body as every other getter: fetch by literal
    ''' key with resourceCulture, then cast to Bitmap.
    ''' </summary>
    Friend ReadOnly Property Cliente() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Cliente", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Cliente16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Cliente16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Coche() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Coche", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Coche16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Coche16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    ''' <summary>
    ''' If the entry stored under "CodigoBarras" were replaced with a non-Bitmap object, this
    ''' property would start throwing InvalidCastException. No other property would be affected.
    ''' </summary>
    Friend ReadOnly Property CodigoBarras() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CodigoBarras", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property CodigoBarras16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CodigoBarras16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    ''' <summary>
    ''' Inside this module the unqualified name Color refers to this Bitmap property. Code added
    ''' here that means the System.Drawing.Color structure must write the qualified name, as this
    ''' file already does for Bitmap.
    ''' </summary>
    Friend ReadOnly Property Color() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Color", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Color16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Color16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    ''' <summary>
    ''' Combo16 exists only in its suffixed form, and there is no plain Combo property in this
    ''' module.
    ''' </summary>
    Friend ReadOnly Property Combo16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Combo16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    ''' <summary>
    ''' Conectar and Conexion are different keys, so the two getters never return the same stored
    ''' entry unless the resources themselves hold identical images.
    ''' </summary>
    Friend ReadOnly Property Conectar() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Conectar", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Conectar16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Conectar16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Conexion() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Conexion", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    ''' <summary>
    ''' Conexion1 reads key "Conexion1", which differs from both "Conexion" and "Conexion16". The
    ''' three properties return whatever is stored under three distinct entries.
    ''' </summary>
    Friend ReadOnly Property Conexion1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Conexion1", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Conexion16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Conexion16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    ''' <summary>
    ''' Configurar and ConfigurarCheckNo are independent entries. The second is not produced by
    ''' combining Configurar with CheckNo at run time.
    ''' </summary>
    Friend ReadOnly Property Configurar() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Configurar", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Configurar16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Configurar16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property ConfigurarCheckNo() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ConfigurarCheckNo", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property ConfigurarCheckNo16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ConfigurarCheckNo16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    ''' <summary>
    ''' Confirmar16 below is a separate lookup, so removing "Confirmar16" from the resources breaks
    ''' only that property. This getter keeps working.
    ''' </summary>
    Friend ReadOnly Property Confirmar() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Confirmar", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Confirmar16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Confirmar16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Contacto() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Contacto", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Contacto16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Contacto16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    ''' <summary>
    ''' The key "Contrasena" is used exactly as written. Any change to its spelling in the resources
    ''' must be mirrored in this literal and in the Contrasena16 literal.
    ''' </summary>
    Friend ReadOnly Property Contrasena() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Contrasena", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Contrasena16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Contrasena16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Convocatoria() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Convocatoria", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Convocatoria16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Convocatoria16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Correo() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Correo", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Correo16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Correo16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    ''' <summary>
    ''' Cuenta has only suffixed keys here, "Cuenta16" and "Cuenta32", and no plain Cuenta property.
    ''' Callers must pick one of the two explicitly.
    ''' </summary>
    Friend ReadOnly Property Cuenta16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Cuenta16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    ''' <summary>
    ''' Cuenta32 is the only property in this module whose name ends in 32. It uses the same
    ''' fetch-and-cast path as the 16-suffixed getters.
    ''' </summary>
    Friend ReadOnly Property Cuenta32() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Cuenta32", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Dado() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Dado", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Dado16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Dado16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    ''' <summary>
    ''' DbInterrogacion is read by its exact key string. The property name and the key are kept
    ''' identical across this file, which makes a property easy to locate from its key and the
    ''' reverse.
    ''' </summary>
    Friend ReadOnly Property DbInterrogacion() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DbInterrogacion", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property DbInterrogacion16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DbInterrogacion16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    ''' <summary>
    ''' Derecha, DerechaDoble and DerechaNaranja each own a separate key. Choosing among them is a
    ''' caller decision, because none of these getters inspects any state.
    ''' </summary>
    Friend ReadOnly Property Derecha() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Derecha", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Derecha16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Derecha16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property DerechaDoble() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DerechaDoble", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property DerechaDoble16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DerechaDoble16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property DerechaNaranja() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DerechaNaranja", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property DerechaNaranja16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DerechaNaranja16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Descarga() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Descarga", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Descarga16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Descarga16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    ''' <summary>
    ''' DeshacerEditarEliminar, EditarEliminar and Eliminar are three separate entries. Changing the
    ''' image for one does not flow into the others.
    ''' </summary>
    Friend ReadOnly Property DeshacerEditarEliminar() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DeshacerEditarEliminar", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property DeshacerEditarEliminar16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DeshacerEditarEliminar16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Despertador() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Despertador", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Despertador16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Despertador16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    ''' <summary>
    ''' The Dinero keys start a run of variants, Azul, Oro, Rojo and Verde, and each has a
    ''' 16-suffixed sibling. Adding another variant means adding both a property and a resource
    ''' entry under the exact same key.
    ''' </summary>
    Friend ReadOnly Property Dinero() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Dinero", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Dinero16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Dinero16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property DineroAzul() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DineroAzul", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property DineroAzul16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DineroAzul16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property DineroOro() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DineroOro", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property DineroOro16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DineroOro16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property DineroRojo() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DineroRojo", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property DineroRojo16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DineroRojo16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property DineroVerde() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DineroVerde", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property DineroVerde16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DineroVerde16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    ''' <summary>
    ''' DineroVerdeCheckSiRojo is one stored entry under one key. The getter does not overlay
    ''' DineroVerde and CheckSiRojo at run time.
    ''' </summary>
    Friend ReadOnly Property DineroVerdeCheckSiRojo() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DineroVerdeCheckSiRojo", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property DineroVerdeCheckSiRojo16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DineroVerdeCheckSiRojo16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    ''' <summary>
    ''' Duplicar, DuplicarSubversion and DuplicarVersion read three different keys. Each has its own
    ''' 16-suffixed sibling, and all six are fetched independently.
    ''' </summary>
    Friend ReadOnly Property Duplicar() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Duplicar", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property Duplicar16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Duplicar16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property DuplicarSubversion() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DuplicarSubversion", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property DuplicarSubversion16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DuplicarSubversion16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property DuplicarVersion() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DuplicarVersion", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property DuplicarVersion16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DuplicarVersion16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    ''' <summary>
    ''' EditarEliminar16 below must be kept in step with this key by hand if the resource is
    ''' renamed, because the two literals are not linked.
    ''' </summary>
    Friend ReadOnly Property EditarEliminar() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("EditarEliminar", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property EditarEliminar16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("EditarEliminar16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    ''' <summary>
    ''' Eliminar is the last property and has no 16-suffixed sibling here. A new image is exposed by
    ''' adding a property with the same three steps: a ReadOnly getter, GetObject with the exact key
    ''' and resourceCulture, and a CType to Bitmap.
    ''' </summary>
    Friend ReadOnly Property Eliminar() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Eliminar", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

End Module
End Namespace
