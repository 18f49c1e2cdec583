Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  Une classe de ressource fortement typée destinée, entre autres, à la consultation des chaînes localisées.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Retourne l'instance ResourceManager mise en cache utilisée par cette classe.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("GALTELIN._0.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Remplace la propriété CurrentUICulture du thread actuel pour toutes
        '''  les recherches de ressources à l'aide de cette classe de ressource fortement typée.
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
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _1downarrow() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("1downarrow", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _1uparrow() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("1uparrow", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _3D_Library_icon__1_() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("3D-Library-icon (1)", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _next() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("next", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AA_building_tool_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AA building tool 16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AA_building_tool_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AA building tool 48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property add() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("add", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AssetClass_48x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AssetClass_48x48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property back() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("back", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Backtest_161() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Backtest_161", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Backtest_241() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Backtest_241", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property bulk_risk_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bulk risk 16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property bulk_test_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bulk test 16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property bulk_test_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bulk test 24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Calculator_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Calculator_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property calculator16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("calculator16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property calendar_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("calendar-24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property circle_green10() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("circle_green10", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property circle_grey10() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("circle_grey10", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property circle_red10() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("circle_red10", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Client_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Client_32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Client_Male_Light1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Client_Male_Light1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Client_new_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Client new_32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property cockpit_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("cockpit_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Consensus48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Consensus48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Correlations_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Correlations_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property delete_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("delete_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Dna_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Dna-32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property download() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("download", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property duplicate1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("duplicate1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Eigen_test_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Eigen test_32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Element32x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Element32x32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Evaluate_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Evaluate 24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property excel_16x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("excel 16x16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property filter_add() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("filter-add", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property filter_remove() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("filter-remove", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property folder_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("folder 16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property folder_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("folder 24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property folder_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("folder 32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property font_bigger() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("font bigger", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property font_smaller() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("font smaller", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property fund_analyser_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fund_analyser_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property fund_analyser_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fund_analyser_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property fund_analyser_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fund_analyser_32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property info_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("info_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property insert_row_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("insert_row_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property k_gpg_32x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("k-gpg-32x32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property LongBis16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("LongBis16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property look_through24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("look_through24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property markets32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("markets32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property na_icon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("na-icon", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property no241() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("no241", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property NotUpdated16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("NotUpdated16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Number_Four_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Number Four_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Number_One_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Number One_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Number_Three_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Number Three_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Number_Two_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Number Two_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property One() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("One", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property One32x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("One32x32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property One48x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("One48x48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Open16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Open16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Optimization_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Optimization_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pdf() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pdf", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PDF_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PDF-24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pdf1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pdf1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pdf16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pdf16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pencil_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pencil_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property play_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("play_32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Portfolio_analyzer_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Portfolio analyzer_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Portfolio_analyzer_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Portfolio analyzer_32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Portfolio_Builder_161() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Portfolio Builder 161", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Portfolio_Builder_322() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Portfolio Builder 322", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Portfolio_Builder_482() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Portfolio Builder 482", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property portfolio_manager_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("portfolio manager 24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property portfolio_manager_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("portfolio manager 32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PrefInstr_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PrefInstr_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PrefInstr_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PrefInstr_32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PrefInstr_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PrefInstr_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property previous() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("previous", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property process_accept() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("process_accept", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Ptf_detail_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Ptf detail_32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Quantalys() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Quantalys", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property questionnaire_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("questionnaire_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property questionnaire_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("questionnaire_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property recycle_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("recycle_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property remove() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("remove", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property retruns16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("retruns16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property RiskChart() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RiskChart", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property RiskChart1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RiskChart1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property SAA_main32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SAA_main32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property SAA_sub32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SAA_sub32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property save_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("save_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Search_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Search_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Search_Male_User16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Search-Male-User16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Search_Male_User161() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Search-Male-User161", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property search16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("search16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property settings_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("settings 16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Short16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Short16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property si16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("si16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property sign_up16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sign-up16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Suitability_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Suitability_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Suitability_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Suitability_32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property suitability32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("suitability32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property suitability321() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("suitability321", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property suitability48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("suitability48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property sync_icon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sync-icon", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property SyncForecast16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SyncForecast16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property SyncForecast32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SyncForecast32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property SyncForecast48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SyncForecast48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Universe_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Universe 24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Universe_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Universe 32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Updated16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Updated16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property user_add() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("user_add", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Users() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Users", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property users__2_() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("users (2)", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property wheel16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("wheel16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property wheel161() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("wheel161", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property wheel24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("wheel24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property worldgdp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("worldgdp", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Consulte une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property xls24bis() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("xls24bis", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
