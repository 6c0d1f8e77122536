Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>The images of My\Resources\Resources.resx.</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Public Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>
        Public ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("GestionaleSemplice.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>
        Public Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property

        Public ReadOnly Property AddBlue() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AddBlue", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Invoice() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Invoice", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property TableReportt() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TableReportt", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property cancella() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("cancella", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property cerca() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("cerca", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property check() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("check", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property contact() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("contact", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property edit() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("edit", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property email() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("email", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property file() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("file", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property fornitoriLista() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("fornitoriLista", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property imglogin() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("imglogin", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property listaClienti() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("listaClienti", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property mnuAUTO() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("mnuAUTO", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property mnuBACKUPRESTORE() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("mnuBACKUPRESTORE", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property mnuCALENDARIO() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("mnuCALENDARIO", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property mnuCLIENTI() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("mnuCLIENTI", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property mnuDDT() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("mnuDDT", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property mnuDOCUMENTI() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("mnuDOCUMENTI", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property mnuFATTACQUISTO() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("mnuFATTACQUISTO", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property mnuFATTVENDITA() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("mnuFATTVENDITA", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property mnuFORNITORI() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("mnuFORNITORI", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property mnuHELP() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("mnuHELP", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property mnuHOME() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("mnuHOME", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property mnuMAGAZZINO() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("mnuMAGAZZINO", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property mnuNUOVO() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("mnuNUOVO", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property mnuORDINI() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("mnuORDINI", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property mnuPAGAMENTI() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("mnuPAGAMENTI", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property mnuPREVENTIVO() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("mnuPREVENTIVO", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property mnuPRODOTTI() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("mnuPRODOTTI", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property mnuSTRUMENTI() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("mnuSTRUMENTI", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property mnuTABELLE() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("mnuTABELLE", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property nuovo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("nuovo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property piu() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("piu", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property print() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("print", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property prodottiList() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("prodottiList", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property salva2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("salva2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property scarico() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("scarico", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property screen() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("screen", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property trasparente22() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("trasparente22", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property uncheck() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("uncheck", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

    End Module
End Namespace
