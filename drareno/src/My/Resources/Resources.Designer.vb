Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager(Protection.StringTable.GetString(7834), GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        '''<summary>
        '''  Looks up a localized string similar to ABOUT.
        '''</summary>
        Friend ReadOnly Property ABOUT() As String
            Get
                Return ResourceManager.GetString("ABOUT", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to ABOUTSZ.
        '''</summary>
        Friend ReadOnly Property ABOUTSZ() As String
            Get
                Return ResourceManager.GetString("ABOUTSZ", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to AboutToolStripMenuItem.
        '''</summary>
        Friend ReadOnly Property AboutToolStripMenuItem() As String
            Get
                Return ResourceManager.GetString("AboutToolStripMenuItem", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to ActionFolder.
        '''</summary>
        Friend ReadOnly Property ActionFolder() As String
            Get
                Return ResourceManager.GetString("ActionFolder", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ADD() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(7884), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property addressGo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(7894), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to ADMINLOGIN.
        '''</summary>
        Friend ReadOnly Property ADMINLOGIN() As String
            Get
                Return ResourceManager.GetString("ADMINLOGIN", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to adminToolStripMenuItem.
        '''</summary>
        Friend ReadOnly Property adminToolStripMenuItem() As String
            Get
                Return ResourceManager.GetString("adminToolStripMenuItem", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property atm3gh00() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(7916), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property b02() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(7936), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property b20() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(7946), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property b26() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(7956), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property b28() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(7966), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property b32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(7976), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property b36() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(7986), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property back() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(7996), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to BBZH.
        '''</summary>
        Friend ReadOnly Property BBZH() As String
            Get
                Return ResourceManager.GetString("BBZH", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property bgcolor() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8008), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property biao() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8026), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property biao1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8038), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to bmto51ydh.
        '''</summary>
        Friend ReadOnly Property bmto51ydh() As String
            Get
                Return ResourceManager.GetString("bmto51ydh", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to BMZH.
        '''</summary>
        Friend ReadOnly Property BMZH() As String
            Get
                Return ResourceManager.GetString("BMZH", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property bold() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8052), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to BSXX.
        '''</summary>
        Friend ReadOnly Property BSXX() As String
            Get
                Return ResourceManager.GetString("BSXX", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to bsxxToolStripMenuItem.
        '''</summary>
        Friend ReadOnly Property bsxxToolStripMenuItem() As String
            Get
                Return ResourceManager.GetString("bsxxToolStripMenuItem", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property btnAdd() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8064), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property btnback() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8080), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property btnend() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8098), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property btnfirst() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8114), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property btnnext() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8134), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property bud1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8152), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property bud2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8164), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property budd00() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8176), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property budd01() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8192), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property budd02() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8208), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property budd03() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8224), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property budd04() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8240), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property buddne() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8256), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to ButtonSave.
        '''</summary>
        Friend ReadOnly Property ButtonSave() As String
            Get
                Return ResourceManager.GetString("ButtonSave", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to ButtonSave_Image.
        '''</summary>
        Friend ReadOnly Property ButtonSave_Image() As String
            Get
                Return ResourceManager.GetString("ButtonSave_Image", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property centerjust() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8272), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to CJLR.
        '''</summary>
        Friend ReadOnly Property CJLR() As String
            Get
                Return ResourceManager.GetString("CJLR", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to CJLRToolStripMenuItem.
        '''</summary>
        Friend ReadOnly Property CJLRToolStripMenuItem() As String
            Get
                Return ResourceManager.GetString("CJLRToolStripMenuItem", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to cjto51ydh.
        '''</summary>
        Friend ReadOnly Property cjto51ydh() As String
            Get
                Return ResourceManager.GetString("cjto51ydh", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to ckbmb.
        '''</summary>
        Friend ReadOnly Property ckbmb() As String
            Get
                Return ResourceManager.GetString("ckbmb", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to ckbmbToolStripMenuItem.
        '''</summary>
        Friend ReadOnly Property ckbmbToolStripMenuItem() As String
            Get
                Return ResourceManager.GetString("ckbmbToolStripMenuItem", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property close() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8296), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to completeimportmesssing.
        '''</summary>
        Friend ReadOnly Property completeimportmesssing() As String
            Get
                Return ResourceManager.GetString("completeimportmesssing", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property copy() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8310), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to CPSZ.
        '''</summary>
        Friend ReadOnly Property CPSZ() As String
            Get
                Return ResourceManager.GetString("CPSZ", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property cut() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8322), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Database() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8332), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to DBLFOREXCELTABLE.
        '''</summary>
        Friend ReadOnly Property DBLFOREXCELTABLE() As String
            Get
                Return ResourceManager.GetString("DBLFOREXCELTABLE", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to DCFLWORD.
        '''</summary>
        Friend ReadOnly Property DCFLWORD() As String
            Get
                Return ResourceManager.GetString("DCFLWORD", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property DEL() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8352), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property delcol() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8362), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to delda_day.
        '''</summary>
        Friend ReadOnly Property delda_day() As String
            Get
                Return ResourceManager.GetString("delda_day", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property delete() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8378), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property DH01() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8394), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property DH02() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8406), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to DJ.
        '''</summary>
        Friend ReadOnly Property DJ() As String
            Get
                Return ResourceManager.GetString("DJ", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to DJToolStripMenuItem.
        '''</summary>
        Friend ReadOnly Property DJToolStripMenuItem() As String
            Get
                Return ResourceManager.GetString("DJToolStripMenuItem", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to DLZCZD.
        '''</summary>
        Friend ReadOnly Property DLZCZD() As String
            Get
                Return ResourceManager.GetString("DLZCZD", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property dog() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8418), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property done() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8428), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property down() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8440), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to downfrom51ydh.
        '''</summary>
        Friend ReadOnly Property downfrom51ydh() As String
            Get
                Return ResourceManager.GetString("downfrom51ydh", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to DWGL.
        '''</summary>
        Friend ReadOnly Property DWGL() As String
            Get
                Return ResourceManager.GetString("DWGL", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to dwglToolStripMenuItem.
        '''</summary>
        Friend ReadOnly Property dwglToolStripMenuItem() As String
            Get
                Return ResourceManager.GetString("dwglToolStripMenuItem", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to DWJF.
        '''</summary>
        Friend ReadOnly Property DWJF() As String
            Get
                Return ResourceManager.GetString("DWJF", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to DWJFToolStripMenuItem.
        '''</summary>
        Friend ReadOnly Property DWJFToolStripMenuItem() As String
            Get
                Return ResourceManager.GetString("DWJFToolStripMenuItem", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Etime() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8452), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property excel() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8466), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property files() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8480), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to FILEWORD.
        '''</summary>
        Friend ReadOnly Property FILEWORD() As String
            Get
                Return ResourceManager.GetString("FILEWORD", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to FileWordMenuItem.
        '''</summary>
        Friend ReadOnly Property FileWordMenuItem() As String
            Get
                Return ResourceManager.GetString("FileWordMenuItem", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Find() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8494), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Find1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8506), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Find2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8520), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property find3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8534), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Folder() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8548), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Folderclose() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8564), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to FOLDERS.
        '''</summary>
        Friend ReadOnly Property FOLDERS() As String
            Get
                Return ResourceManager.GetString("FOLDERS", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to FoldersToolStripButton.
        '''</summary>
        Friend ReadOnly Property FoldersToolStripButton() As String
            Get
                Return ResourceManager.GetString("FoldersToolStripButton", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to FoldersToolStripButton_Image.
        '''</summary>
        Friend ReadOnly Property FoldersToolStripButton_Image() As String
            Get
                Return ResourceManager.GetString("FoldersToolStripButton_Image", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to FoldersToolStripMenuItem.
        '''</summary>
        Friend ReadOnly Property FoldersToolStripMenuItem() As String
            Get
                Return ResourceManager.GetString("FoldersToolStripMenuItem", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property font() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8590), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to FONTSIZE.
        '''</summary>
        Friend ReadOnly Property FONTSIZE() As String
            Get
                Return ResourceManager.GetString("FONTSIZE", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to FOOTER.
        '''</summary>
        Friend ReadOnly Property FOOTER() As String
            Get
                Return ResourceManager.GetString("FOOTER", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property forward() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8602), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to fromexcel.
        '''</summary>
        Friend ReadOnly Property fromexcel() As String
            Get
                Return ResourceManager.GetString("fromexcel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to FZCJ.
        '''</summary>
        Friend ReadOnly Property FZCJ() As String
            Get
                Return ResourceManager.GetString("FZCJ", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to FZCJToolStripMenuItem.
        '''</summary>
        Friend ReadOnly Property FZCJToolStripMenuItem() As String
            Get
                Return ResourceManager.GetString("FZCJToolStripMenuItem", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to FZGL.
        '''</summary>
        Friend ReadOnly Property FZGL() As String
            Get
                Return ResourceManager.GetString("FZGL", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to fzglTool.
        '''</summary>
        Friend ReadOnly Property fzglTool() As String
            Get
                Return ResourceManager.GetString("fzglTool", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to FZGLToolStripMenuItem.
        '''</summary>
        Friend ReadOnly Property FZGLToolStripMenuItem() As String
            Get
                Return ResourceManager.GetString("FZGLToolStripMenuItem", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to fzxmglToolStripMenuItem.
        '''</summary>
        Friend ReadOnly Property fzxmglToolStripMenuItem() As String
            Get
                Return ResourceManager.GetString("fzxmglToolStripMenuItem", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property G1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8620), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property G2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8628), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property G3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8636), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property G4() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8644), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to GBBP.
        '''</summary>
        Friend ReadOnly Property GBBP() As String
            Get
                Return ResourceManager.GetString("GBBP", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to GBBPToolStripMenuItem.
        '''</summary>
        Friend ReadOnly Property GBBPToolStripMenuItem() As String
            Get
                Return ResourceManager.GetString("GBBPToolStripMenuItem", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to GJL.
        '''</summary>
        Friend ReadOnly Property GJL() As String
            Get
                Return ResourceManager.GetString("GJL", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property graphic_icon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8652), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to GZGL.
        '''</summary>
        Friend ReadOnly Property GZGL() As String
            Get
                Return ResourceManager.GetString("GZGL", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property h32vt0() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8680), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to helpHToolStripMenuItem.
        '''</summary>
        Friend ReadOnly Property helpHToolStripMenuItem() As String
            Get
                Return ResourceManager.GetString("helpHToolStripMenuItem", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to HelpToolStripMenuItem.
        '''</summary>
        Friend ReadOnly Property HelpToolStripMenuItem() As String
            Get
                Return ResourceManager.GetString("HelpToolStripMenuItem", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to hinttitle.
        '''</summary>
        Friend ReadOnly Property hinttitle() As String
            Get
                Return ResourceManager.GetString("hinttitle", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to HZSCW.
        '''</summary>
        Friend ReadOnly Property HZSCW() As String
            Get
                Return ResourceManager.GetString("HZSCW", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ie() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8696), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to inexcelToolStripMenuItem.
        '''</summary>
        Friend ReadOnly Property inexcelToolStripMenuItem() As String
            Get
                Return ResourceManager.GetString("inexcelToolStripMenuItem", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ink_bottle_tool() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8704), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property inkwell() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8738), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to InputLSJLToolStripMenuItem.
        '''</summary>
        Friend ReadOnly Property InputLSJLToolStripMenuItem() As String
            Get
                Return ResourceManager.GetString("InputLSJLToolStripMenuItem", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property italic() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8756), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to ItemDCEdieTool.
        '''</summary>
        Friend ReadOnly Property ItemDCEdieTool() As String
            Get
                Return ResourceManager.GetString("ItemDCEdieTool", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ItemMc() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8772), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to JCGX.
        '''</summary>
        Friend ReadOnly Property JCGX() As String
            Get
                Return ResourceManager.GetString("JCGX", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Jiangzhuang() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8788), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property jiangzhuang1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8814), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property jiangzhuang2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8842), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to JL.
        '''</summary>
        Friend ReadOnly Property JL() As String
            Get
                Return ResourceManager.GetString("JL", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to JLGL.
        '''</summary>
        Friend ReadOnly Property JLGL() As String
            Get
                Return ResourceManager.GetString("JLGL", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to jlglToolStripMenuItem.
        '''</summary>
        Friend ReadOnly Property jlglToolStripMenuItem() As String
            Get
                Return ResourceManager.GetString("jlglToolStripMenuItem", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to JLToolStripMenuItem.
        '''</summary>
        Friend ReadOnly Property JLToolStripMenuItem() As String
            Get
                Return ResourceManager.GetString("JLToolStripMenuItem", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property justifycenter() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8870), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property justifyleft() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8900), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property justifyright() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8926), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property key() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8954), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to loadSetted.
        '''</summary>
        Friend ReadOnly Property loadSetted() As String
            Get
                Return ResourceManager.GetString("loadSetted", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to loginto51ydh.
        '''</summary>
        Friend ReadOnly Property loginto51ydh() As String
            Get
                Return ResourceManager.GetString("loginto51ydh", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to LoginToolStripMenuItem.
        '''</summary>
        Friend ReadOnly Property LoginToolStripMenuItem() As String
            Get
                Return ResourceManager.GetString("LoginToolStripMenuItem", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property logo_1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8964), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to LSJLLR.
        '''</summary>
        Friend ReadOnly Property LSJLLR() As String
            Get
                Return ResourceManager.GetString("LSJLLR", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property mdate() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8980), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property mingci() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(8994), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Myhelp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(9010), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to myhelpToolStripMenuItem.
        '''</summary>
        Friend ReadOnly Property myhelpToolStripMenuItem() As String
            Get
                Return ResourceManager.GetString("myhelpToolStripMenuItem", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to nameport.
        '''</summary>
        Friend ReadOnly Property nameport() As String
            Get
                Return ResourceManager.GetString("nameport", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property no() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(9026), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property notep_32_1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(9034), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to PAGENOTICE.
        '''</summary>
        Friend ReadOnly Property PAGENOTICE() As String
            Get
                Return ResourceManager.GetString("PAGENOTICE", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to PAGETOOLBAR.
        '''</summary>
        Friend ReadOnly Property PAGETOOLBAR() As String
            Get
                Return ResourceManager.GetString("PAGETOOLBAR", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property paste() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(9058), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to PELDAFENOFSZ.
        '''</summary>
        Friend ReadOnly Property PELDAFENOFSZ() As String
            Get
                Return ResourceManager.GetString("PELDAFENOFSZ", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to PeldafenToolStripMenuItem.
        '''</summary>
        Friend ReadOnly Property PeldafenToolStripMenuItem() As String
            Get
                Return ResourceManager.GetString("PeldafenToolStripMenuItem", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pjl() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(9072), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to PJLToolStripMenuItem.
        '''</summary>
        Friend ReadOnly Property PJLToolStripMenuItem() As String
            Get
                Return ResourceManager.GetString("PJLToolStripMenuItem", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Print() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(9082), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to PrintToolStripMenuItem.
        '''</summary>
        Friend ReadOnly Property PrintToolStripMenuItem() As String
            Get
                Return ResourceManager.GetString("PrintToolStripMenuItem", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to QQGL.
        '''</summary>
        Friend ReadOnly Property QQGL() As String
            Get
                Return ResourceManager.GetString("QQGL", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to QQGLToolStripMenuItem.
        '''</summary>
        Friend ReadOnly Property QQGLToolStripMenuItem() As String
            Get
                Return ResourceManager.GetString("QQGLToolStripMenuItem", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Question_svg_20px() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(9096), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Question_svg_256PX() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(9134), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Question_svg_64PX() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(9174), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Question_svg1_64PX() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(9212), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property refresh() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(9252), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to reportitem.
        '''</summary>
        Friend ReadOnly Property reportitem() As String
            Get
                Return ResourceManager.GetString("reportitem", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property save() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(9270), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property save1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(9282), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property script() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(9296), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to SetXD.
        '''</summary>
        Friend ReadOnly Property SetXD() As String
            Get
                Return ResourceManager.GetString("SetXD", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to setxdToolStripMenuItem.
        '''</summary>
        Friend ReadOnly Property setxdToolStripMenuItem() As String
            Get
                Return ResourceManager.GetString("setxdToolStripMenuItem", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property share() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(9312), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property share1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(9326), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property sizeminus() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(9342), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property sizeplus() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(9364), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Spcms.
        '''</summary>
        Friend ReadOnly Property Spcms() As String
            Get
                Return ResourceManager.GetString("Spcms", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to SpcmsMain.
        '''</summary>
        Friend ReadOnly Property SpcmsMain() As String
            Get
                Return ResourceManager.GetString("SpcmsMain", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to SpcmsMain_Icon.
        '''</summary>
        Friend ReadOnly Property SpcmsMain_Icon() As String
            Get
                Return ResourceManager.GetString("SpcmsMain_Icon", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property star() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(9384), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to statusBarToolStripMenuItem.
        '''</summary>
        Friend ReadOnly Property statusBarToolStripMenuItem() As String
            Get
                Return ResourceManager.GetString("statusBarToolStripMenuItem", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to straddname.
        '''</summary>
        Friend ReadOnly Property straddname() As String
            Get
                Return ResourceManager.GetString("straddname", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to strbrand.
        '''</summary>
        Friend ReadOnly Property strbrand() As String
            Get
                Return ResourceManager.GetString("strbrand", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to strdatamust.
        '''</summary>
        Friend ReadOnly Property strdatamust() As String
            Get
                Return ResourceManager.GetString("strdatamust", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to strinertitemdefine.
        '''</summary>
        Friend ReadOnly Property strinertitemdefine() As String
            Get
                Return ResourceManager.GetString("strinertitemdefine", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to strinsertname.
        '''</summary>
        Friend ReadOnly Property strinsertname() As String
            Get
                Return ResourceManager.GetString("strinsertname", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to strinsertnameok.
        '''</summary>
        Friend ReadOnly Property strinsertnameok() As String
            Get
                Return ResourceManager.GetString("strinsertnameok", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to stritemdontexit.
        '''</summary>
        Friend ReadOnly Property stritemdontexit() As String
            Get
                Return ResourceManager.GetString("stritemdontexit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to stritemnobarcode.
        '''</summary>
        Friend ReadOnly Property stritemnobarcode() As String
            Get
                Return ResourceManager.GetString("stritemnobarcode", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to strnotdefine.
        '''</summary>
        Friend ReadOnly Property strnotdefine() As String
            Get
                Return ResourceManager.GetString("strnotdefine", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to stropenexcel.
        '''</summary>
        Friend ReadOnly Property stropenexcel() As String
            Get
                Return ResourceManager.GetString("stropenexcel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to strrownum.
        '''</summary>
        Friend ReadOnly Property strrownum() As String
            Get
                Return ResourceManager.GetString("strrownum", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to strrtfimportexcel.
        '''</summary>
        Friend ReadOnly Property strrtfimportexcel() As String
            Get
                Return ResourceManager.GetString("strrtfimportexcel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to strtmp1444.
        '''</summary>
        Friend ReadOnly Property strtmp1444() As String
            Get
                Return ResourceManager.GetString("strtmp1444", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to strtmp1806.
        '''</summary>
        Friend ReadOnly Property strtmp1806() As String
            Get
                Return ResourceManager.GetString("strtmp1806", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to strtmp186662.
        '''</summary>
        Friend ReadOnly Property strtmp186662() As String
            Get
                Return ResourceManager.GetString("strtmp186662", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to strtmp186682.
        '''</summary>
        Friend ReadOnly Property strtmp186682() As String
            Get
                Return ResourceManager.GetString("strtmp186682", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to strtmp186832.
        '''</summary>
        Friend ReadOnly Property strtmp186832() As String
            Get
                Return ResourceManager.GetString("strtmp186832", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to strtmp186950.
        '''</summary>
        Friend ReadOnly Property strtmp186950() As String
            Get
                Return ResourceManager.GetString("strtmp186950", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to strtmp188486.
        '''</summary>
        Friend ReadOnly Property strtmp188486() As String
            Get
                Return ResourceManager.GetString("strtmp188486", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to strtmp188512.
        '''</summary>
        Friend ReadOnly Property strtmp188512() As String
            Get
                Return ResourceManager.GetString("strtmp188512", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to strtmp188538.
        '''</summary>
        Friend ReadOnly Property strtmp188538() As String
            Get
                Return ResourceManager.GetString("strtmp188538", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to strtmp188562.
        '''</summary>
        Friend ReadOnly Property strtmp188562() As String
            Get
                Return ResourceManager.GetString("strtmp188562", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to strtmp188588.
        '''</summary>
        Friend ReadOnly Property strtmp188588() As String
            Get
                Return ResourceManager.GetString("strtmp188588", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to strtmp188618.
        '''</summary>
        Friend ReadOnly Property strtmp188618() As String
            Get
                Return ResourceManager.GetString("strtmp188618", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to strtmp188876.
        '''</summary>
        Friend ReadOnly Property strtmp188876() As String
            Get
                Return ResourceManager.GetString("strtmp188876", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to strtmp188886.
        '''</summary>
        Friend ReadOnly Property strtmp188886() As String
            Get
                Return ResourceManager.GetString("strtmp188886", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to strtmp188962.
        '''</summary>
        Friend ReadOnly Property strtmp188962() As String
            Get
                Return ResourceManager.GetString("strtmp188962", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to strtmp188996.
        '''</summary>
        Friend ReadOnly Property strtmp188996() As String
            Get
                Return ResourceManager.GetString("strtmp188996", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to strtmp189032.
        '''</summary>
        Friend ReadOnly Property strtmp189032() As String
            Get
                Return ResourceManager.GetString("strtmp189032", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to strtmp189086.
        '''</summary>
        Friend ReadOnly Property strtmp189086() As String
            Get
                Return ResourceManager.GetString("strtmp189086", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to strtmp189126.
        '''</summary>
        Friend ReadOnly Property strtmp189126() As String
            Get
                Return ResourceManager.GetString("strtmp189126", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to strtmp189300.
        '''</summary>
        Friend ReadOnly Property strtmp189300() As String
            Get
                Return ResourceManager.GetString("strtmp189300", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to strtmp189316.
        '''</summary>
        Friend ReadOnly Property strtmp189316() As String
            Get
                Return ResourceManager.GetString("strtmp189316", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to strtmp189356.
        '''</summary>
        Friend ReadOnly Property strtmp189356() As String
            Get
                Return ResourceManager.GetString("strtmp189356", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to strtmp189430.
        '''</summary>
        Friend ReadOnly Property strtmp189430() As String
            Get
                Return ResourceManager.GetString("strtmp189430", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to strtmp189512.
        '''</summary>
        Friend ReadOnly Property strtmp189512() As String
            Get
                Return ResourceManager.GetString("strtmp189512", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to strtmp189538.
        '''</summary>
        Friend ReadOnly Property strtmp189538() As String
            Get
                Return ResourceManager.GetString("strtmp189538", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to strtmp189564.
        '''</summary>
        Friend ReadOnly Property strtmp189564() As String
            Get
                Return ResourceManager.GetString("strtmp189564", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to strtmp189600.
        '''</summary>
        Friend ReadOnly Property strtmp189600() As String
            Get
                Return ResourceManager.GetString("strtmp189600", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to strtmp189624.
        '''</summary>
        Friend ReadOnly Property strtmp189624() As String
            Get
                Return ResourceManager.GetString("strtmp189624", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to strtmp189864.
        '''</summary>
        Friend ReadOnly Property strtmp189864() As String
            Get
                Return ResourceManager.GetString("strtmp189864", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to strtmp189886.
        '''</summary>
        Friend ReadOnly Property strtmp189886() As String
            Get
                Return ResourceManager.GetString("strtmp189886", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to strtmp189980.
        '''</summary>
        Friend ReadOnly Property strtmp189980() As String
            Get
                Return ResourceManager.GetString("strtmp189980", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to strtmp190046.
        '''</summary>
        Friend ReadOnly Property strtmp190046() As String
            Get
                Return ResourceManager.GetString("strtmp190046", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to strtmp272.
        '''</summary>
        Friend ReadOnly Property strtmp272() As String
            Get
                Return ResourceManager.GetString("strtmp272", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to strtmp2732.
        '''</summary>
        Friend ReadOnly Property strtmp2732() As String
            Get
                Return ResourceManager.GetString("strtmp2732", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to strtmp2774.
        '''</summary>
        Friend ReadOnly Property strtmp2774() As String
            Get
                Return ResourceManager.GetString("strtmp2774", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to strtmp376.
        '''</summary>
        Friend ReadOnly Property strtmp376() As String
            Get
                Return ResourceManager.GetString("strtmp376", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to strtmp4062.
        '''</summary>
        Friend ReadOnly Property strtmp4062() As String
            Get
                Return ResourceManager.GetString("strtmp4062", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to strtmp51944.
        '''</summary>
        Friend ReadOnly Property strtmp51944() As String
            Get
                Return ResourceManager.GetString("strtmp51944", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to strtmp55232.
        '''</summary>
        Friend ReadOnly Property strtmp55232() As String
            Get
                Return ResourceManager.GetString("strtmp55232", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to strtmp56526.
        '''</summary>
        Friend ReadOnly Property strtmp56526() As String
            Get
                Return ResourceManager.GetString("strtmp56526", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to strtmp60722.
        '''</summary>
        Friend ReadOnly Property strtmp60722() As String
            Get
                Return ResourceManager.GetString("strtmp60722", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to strtmp700.
        '''</summary>
        Friend ReadOnly Property strtmp700() As String
            Get
                Return ResourceManager.GetString("strtmp700", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to strtmp96648.
        '''</summary>
        Friend ReadOnly Property strtmp96648() As String
            Get
                Return ResourceManager.GetString("strtmp96648", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to strupdatename.
        '''</summary>
        Friend ReadOnly Property strupdatename() As String
            Get
                Return ResourceManager.GetString("strupdatename", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property table() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(9396), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property tablecellsplit() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(9410), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property tablecolmerge() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(9442), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property tablerowprop() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(9472), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to TeachToolStripMenuItem.
        '''</summary>
        Friend ReadOnly Property TeachToolStripMenuItem() As String
            Get
                Return ResourceManager.GetString("TeachToolStripMenuItem", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to titlemodifydes.
        '''</summary>
        Friend ReadOnly Property titlemodifydes() As String
            Get
                Return ResourceManager.GetString("titlemodifydes", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to toexcelToolStripMenuItem.
        '''</summary>
        Friend ReadOnly Property toexcelToolStripMenuItem() As String
            Get
                Return ResourceManager.GetString("toexcelToolStripMenuItem", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property toolbareu0() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(9500), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to ToolBarToolStripMenuItem.
        '''</summary>
        Friend ReadOnly Property ToolBarToolStripMenuItem() As String
            Get
                Return ResourceManager.GetString("ToolBarToolStripMenuItem", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property toolmenu() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(9524), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to ToolStrip1.
        '''</summary>
        Friend ReadOnly Property ToolStrip1() As String
            Get
                Return ResourceManager.GetString("ToolStrip1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to ToolStripButton1.
        '''</summary>
        Friend ReadOnly Property ToolStripButton1() As String
            Get
                Return ResourceManager.GetString("ToolStripButton1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to ToolStripButton1_Image.
        '''</summary>
        Friend ReadOnly Property ToolStripButton1_Image() As String
            Get
                Return ResourceManager.GetString("ToolStripButton1_Image", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to ToolStripButton2.
        '''</summary>
        Friend ReadOnly Property ToolStripButton2() As String
            Get
                Return ResourceManager.GetString("ToolStripButton2", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to ToolStripButton2_Image.
        '''</summary>
        Friend ReadOnly Property ToolStripButton2_Image() As String
            Get
                Return ResourceManager.GetString("ToolStripButton2_Image", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to ToolStripButton3.
        '''</summary>
        Friend ReadOnly Property ToolStripButton3() As String
            Get
                Return ResourceManager.GetString("ToolStripButton3", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to ToolStripButton4.
        '''</summary>
        Friend ReadOnly Property ToolStripButton4() As String
            Get
                Return ResourceManager.GetString("ToolStripButton4", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to ToolStripButton4_Image.
        '''</summary>
        Friend ReadOnly Property ToolStripButton4_Image() As String
            Get
                Return ResourceManager.GetString("ToolStripButton4_Image", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to ToolStripButtonDel.
        '''</summary>
        Friend ReadOnly Property ToolStripButtonDel() As String
            Get
                Return ResourceManager.GetString("ToolStripButtonDel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to ToolStripButtonToExcel.
        '''</summary>
        Friend ReadOnly Property ToolStripButtonToExcel() As String
            Get
                Return ResourceManager.GetString("ToolStripButtonToExcel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to ToolStripButtonToExcel_Image.
        '''</summary>
        Friend ReadOnly Property ToolStripButtonToExcel_Image() As String
            Get
                Return ResourceManager.GetString("ToolStripButtonToExcel_Image", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to ToolStripMenuItem1.
        '''</summary>
        Friend ReadOnly Property ToolStripMenuItem1() As String
            Get
                Return ResourceManager.GetString("ToolStripMenuItem1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to ToolStripMenuItem5.
        '''</summary>
        Friend ReadOnly Property ToolStripMenuItem5() As String
            Get
                Return ResourceManager.GetString("ToolStripMenuItem5", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to ToolStripMenuItem6.
        '''</summary>
        Friend ReadOnly Property ToolStripMenuItem6() As String
            Get
                Return ResourceManager.GetString("ToolStripMenuItem6", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to ToolStripMenuItem_Font.
        '''</summary>
        Friend ReadOnly Property ToolStripMenuItem_Font() As String
            Get
                Return ResourceManager.GetString("ToolStripMenuItem_Font", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to ToolStripMenuItem_FontBig.
        '''</summary>
        Friend ReadOnly Property ToolStripMenuItem_FontBig() As String
            Get
                Return ResourceManager.GetString("ToolStripMenuItem_FontBig", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to ToolStripMenuItem_FontSmall.
        '''</summary>
        Friend ReadOnly Property ToolStripMenuItem_FontSmall() As String
            Get
                Return ResourceManager.GetString("ToolStripMenuItem_FontSmall", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to ToolStripMenuItemTextGZ.
        '''</summary>
        Friend ReadOnly Property ToolStripMenuItemTextGZ() As String
            Get
                Return ResourceManager.GetString("ToolStripMenuItemTextGZ", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to ToolStripMenuSetItem.
        '''</summary>
        Friend ReadOnly Property ToolStripMenuSetItem() As String
            Get
                Return ResourceManager.GetString("ToolStripMenuSetItem", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to ToolStripSeparator3.
        '''</summary>
        Friend ReadOnly Property ToolStripSeparator3() As String
            Get
                Return ResourceManager.GetString("ToolStripSeparator3", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to ToolStripSeparator4.
        '''</summary>
        Friend ReadOnly Property ToolStripSeparator4() As String
            Get
                Return ResourceManager.GetString("ToolStripSeparator4", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to ToolStripSeparator5.
        '''</summary>
        Friend ReadOnly Property ToolStripSeparator5() As String
            Get
                Return ResourceManager.GetString("ToolStripSeparator5", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to ToolStripSeparator6.
        '''</summary>
        Friend ReadOnly Property ToolStripSeparator6() As String
            Get
                Return ResourceManager.GetString("ToolStripSeparator6", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to ToolStripSeparator7.
        '''</summary>
        Friend ReadOnly Property ToolStripSeparator7() As String
            Get
                Return ResourceManager.GetString("ToolStripSeparator7", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to ToolStripSeparator8.
        '''</summary>
        Friend ReadOnly Property ToolStripSeparator8() As String
            Get
                Return ResourceManager.GetString("ToolStripSeparator8", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to ToolStripSeparator9.
        '''</summary>
        Friend ReadOnly Property ToolStripSeparator9() As String
            Get
                Return ResourceManager.GetString("ToolStripSeparator9", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property transfer() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(9544), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to updateToolStripMenuItem.
        '''</summary>
        Friend ReadOnly Property updateToolStripMenuItem() As String
            Get
                Return ResourceManager.GetString("updateToolStripMenuItem", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to UPLOADTO51YDH.
        '''</summary>
        Friend ReadOnly Property UPLOADTO51YDH() As String
            Get
                Return ResourceManager.GetString("UPLOADTO51YDH", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to WBBJ.
        '''</summary>
        Friend ReadOnly Property WBBJ() As String
            Get
                Return ResourceManager.GetString("WBBJ", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property welcome() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(9564), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property wordico() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(9582), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to XD.
        '''</summary>
        Friend ReadOnly Property XD() As String
            Get
                Return ResourceManager.GetString("XD", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to XGRZ.
        '''</summary>
        Friend ReadOnly Property XGRZ() As String
            Get
                Return ResourceManager.GetString("XGRZ", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to XMQD.
        '''</summary>
        Friend ReadOnly Property XMQD() As String
            Get
                Return ResourceManager.GetString("XMQD", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to XMQDToolStripMenuItem.
        '''</summary>
        Friend ReadOnly Property XMQDToolStripMenuItem() As String
            Get
                Return ResourceManager.GetString("XMQDToolStripMenuItem", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to xmsj.
        '''</summary>
        Friend ReadOnly Property xmsj() As String
            Get
                Return ResourceManager.GetString("xmsj", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to xmtb.
        '''</summary>
        Friend ReadOnly Property xmtb() As String
            Get
                Return ResourceManager.GetString("xmtb", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to xmtbToolStripMenuItem.
        '''</summary>
        Friend ReadOnly Property xmtbToolStripMenuItem() As String
            Get
                Return ResourceManager.GetString("xmtbToolStripMenuItem", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to XX.
        '''</summary>
        Friend ReadOnly Property XX() As String
            Get
                Return ResourceManager.GetString("XX", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to YDH.
        '''</summary>
        Friend ReadOnly Property YDH() As String
            Get
                Return ResourceManager.GetString("YDH", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to YDHGL.
        '''</summary>
        Friend ReadOnly Property YDHGL() As String
            Get
                Return ResourceManager.GetString("YDHGL", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to YDHGLToolStripMenuItem.
        '''</summary>
        Friend ReadOnly Property YDHGLToolStripMenuItem() As String
            Get
                Return ResourceManager.GetString("YDHGLToolStripMenuItem", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to YDHJLGLToolStripMenuItem.
        '''</summary>
        Friend ReadOnly Property YDHJLGLToolStripMenuItem() As String
            Get
                Return ResourceManager.GetString("YDHJLGLToolStripMenuItem", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to YDHToolStripMenuItem.
        '''</summary>
        Friend ReadOnly Property YDHToolStripMenuItem() As String
            Get
                Return ResourceManager.GetString("YDHToolStripMenuItem", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to ZDLTS.
        '''</summary>
        Friend ReadOnly Property ZDLTS() As String
            Get
                Return ResourceManager.GetString("ZDLTS", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ZhengJian() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Protection.StringTable.GetString(9600), resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to ZSXX.
        '''</summary>
        Friend ReadOnly Property ZSXX() As String
            Get
                Return ResourceManager.GetString("ZSXX", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to ZTL.
        '''</summary>
        Friend ReadOnly Property ZTL() As String
            Get
                Return ResourceManager.GetString("ZTL", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to zxcToolStripMenuItem.
        '''</summary>
        Friend ReadOnly Property zxcToolStripMenuItem() As String
            Get
                Return ResourceManager.GetString("zxcToolStripMenuItem", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to ZXCXD.
        '''</summary>
        Friend ReadOnly Property ZXCXD() As String
            Get
                Return ResourceManager.GetString("ZXCXD", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to zxcxdToolStripMenuItem1.
        '''</summary>
        Friend ReadOnly Property zxcxdToolStripMenuItem1() As String
            Get
                Return ResourceManager.GetString("zxcxdToolStripMenuItem1", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
