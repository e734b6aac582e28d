Option Strict On
Option Explicit On

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Partial Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager(Global.A.StringTable.GetString(1), GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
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
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property back_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.A.StringTable.GetString(44), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property back_off_left_to_right() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.A.StringTable.GetString(61), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property back_off_right_to_left() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.A.StringTable.GetString(106), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property basket_del() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.A.StringTable.GetString(151), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Home() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.A.StringTable.GetString(172), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ImageSave() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.A.StringTable.GetString(181), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property max() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.A.StringTable.GetString(200), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property max1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.A.StringTable.GetString(207), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property save_empty() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.A.StringTable.GetString(216), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        ' Texts that the modules read here and that no resource file holds: messages and names in
        ' their plainest working form.
        Friend ReadOnly Property MsgBox_Title_RetrieveData() As String
            Get
                Return "Retrieve data"
            End Get
        End Property

        Friend ReadOnly Property Err_ConServer() As String
            Get
                Return "The database server can't be reached."
            End Get
        End Property

        ' The fonts of three dialogs' buttons, by family name.
        Friend ReadOnly Property Check_Font() As String
            Get
                Return "Tahoma"
            End Get
        End Property

        Friend ReadOnly Property Lell() As String
            Get
                Return "Tahoma"
            End Get
        End Property

        Friend ReadOnly Property FontBahijBadr() As String
            Get
                Return "Bahij Badr"
            End Get
        End Property
    End Module
End Namespace
