Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  Classe di risorse fortemente tipizzata per la ricerca di stringhe localizzate e così via.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Restituisce l'istanza di ResourceManager nella cache utilizzata da questa classe.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("MaintPro.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Esegue l'override della proprietà CurrentUICulture del thread corrente per tutte le
        '''  ricerche di risorse eseguite utilizzando questa classe di risorse fortemente tipizzata.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend ReadOnly Property acr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("acr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property apri() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("apri", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property archivio() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("archivio", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Archivio_blu() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Archivio_blu", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Archivio_new() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Archivio_new", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btndel() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btndel", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btndx() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btndx", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btnsx() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btnsx", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property cds() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("cds", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property check() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("check", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property chiudi() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("chiudi", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property compo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("compo", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property comprimi() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("comprimi", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property controlli() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("controlli", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property copia() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("copia", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ditte() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ditte", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property email() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("email", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property esci() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("esci", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property esci_w() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("esci_w", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property espandi() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("espandi", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property fabbricati() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fabbricati", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Fin_close() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Fin_close", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Fin_or() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Fin_or", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Fin_title() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Fin_title", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Fin_ver() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Fin_ver", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property gantt() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gantt", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property generale() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("generale", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property giu_w() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("giu_w", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property go() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("go", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property goarchi() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("goarchi", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property imma() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("imma", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property importa_da_ACR() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("importa_da_ACR", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property incolla() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("incolla", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property indice() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("indice", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property indietro() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("indietro", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property maintpro2023() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("maintpro2023", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property new_ico() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("new_ico", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property persona() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("persona", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property personeadd() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("personeadd", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property recadd() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("recadd", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property recprimo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("recprimo", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property recultimo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("recultimo", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property requisiti() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("requisiti", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Revit() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Revit", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property save() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("save", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property save_arc() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("save_arc", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property saveas() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("saveas", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property saveas_arc() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("saveas_arc", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property scadenze() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("scadenze", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property scheda() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("scheda", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property schede() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("schede", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property soggetti() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("soggetti", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property soggettiadd() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("soggettiadd", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property stampa() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("stampa", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property stampa_A_w() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("stampa_A_w", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property stampa_w() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("stampa_w", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property stop_ico() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("stop_ico", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property strutture() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("strutture", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property strutture_no() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("strutture_no", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ralranor() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ralranor", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property STSQuickSupport() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("STSQuickSupport", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property su_w() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("su_w", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property subsistema() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("subsistema", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Supremo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Supremo", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property taglia() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("taglia", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property trova_B() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("trova_B", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property trova_W() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("trova_W", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property utbackup() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("utbackup", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property utcomparc() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("utcomparc", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property utcompatta() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("utcompatta", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property utrestore() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("utrestore", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property WinSafe() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WinSafe", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
